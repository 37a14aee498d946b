# Builds the stand-in libraries from stubs/native and the solution in Release, as the program
# ships; `make test` runs the tests under Xvfb with Mono, the way .ci/run does, with a home of
# their own under tests/bin: Mono's file dialog starts in the folder its settings there remember,
# and one remembered elsewhere that is gone (with no Desktop folder) stops every save.
NATIVE = stubs/native/libkernel32.so stubs/native/libuser32.so stubs/native/libptyserial.so
TEST_HOME = $(CURDIR)/tests/bin/home
RUN_ENV = MONO_IOMAP=all LD_LIBRARY_PATH=$(CURDIR)/stubs/native LD_PRELOAD=$(CURDIR)/stubs/native/libptyserial.so HOME=$(TEST_HOME)

build: $(NATIVE)
	dotnet build DUT.slnx -c Release

test: build
	mkdir -p $(TEST_HOME)
	$(RUN_ENV) xvfb-run -a dotnet test DUT.slnx -c Release --no-build

stubs/native/lib%.so: stubs/native/%.c
	gcc -shared -fPIC -O2 -Wall -o $@ $< -ldl

.PHONY: build test
