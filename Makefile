# Builds the stand-in libraries from stubs/native and the solution; `make test` runs the tests
# under Xvfb with Mono, the way .ci/run does.
NATIVE = stubs/native/libkernel32.so stubs/native/libuser32.so stubs/native/libptyserial.so
RUN_ENV = MONO_IOMAP=all LD_LIBRARY_PATH=$(CURDIR)/stubs/native LD_PRELOAD=$(CURDIR)/stubs/native/libptyserial.so

build: $(NATIVE)
	dotnet build DUT.slnx

test: build
	$(RUN_ENV) xvfb-run -a dotnet test DUT.slnx --no-build

stubs/native/lib%.so: stubs/native/%.c
	gcc -shared -fPIC -O2 -Wall -o $@ $< -ldl

.PHONY: build test
