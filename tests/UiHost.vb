Imports System.Threading
Imports System.Windows.Forms

''' <summary>
''' Runs a form on the tests' UI thread, as the program's message loop would. Every form of the
''' tests lives on that one thread, as in the programs: Mono's WinForms keeps some state for the
''' whole process (one caret for all windows), and a test host that gave each test's form a
''' thread of its own crashed now and then in native code.
''' </summary>
Public Class UiHost
    Implements IDisposable

    Public ReadOnly Form As Form
    Private Shared ReadOnly marshal As Control = StartUiThread()

    Private Shared Function StartUiThread() As Control
        Dim made As Control = Nothing
        Dim ready As New ManualResetEventSlim()
        Dim ui As New Thread(Sub()
                                 made = New Control()
                                 made.CreateControl()
                                 ready.Set()
                                 Application.Run()
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        ready.Wait()
        Return made
    End Function

    ''' <summary>
    ''' Runs action on the UI thread, for the controls that the programs make there.
    ''' </summary>
    Public Shared Sub OnUiThread(ByVal action As Action)
        marshal.Invoke(action)
    End Sub

    Public Sub New(ByVal create As Func(Of Form))
        Dim shown As New ManualResetEventSlim()
        Dim made As Form = Nothing
        OnUiThread(Sub()
                       made = create()
                       AddHandler made.Shown, Sub() shown.Set()
                       made.Show()
                   End Sub)
        Form = made
        Assert.True(shown.Wait(30000), "the form did not show")
    End Sub

    Public Sub Invoke(ByVal action As Action)
        Invoke(Function()
                   action()
                   Return True
               End Function)
    End Sub

    ''' <summary>
    ''' Runs f on the UI thread; a thread that does not answer within a minute fails the test
    ''' instead of stopping the run.
    ''' </summary>
    Public Function Invoke(Of T)(ByVal f As Func(Of T)) As T
        Dim pending As IAsyncResult = Form.BeginInvoke(f)
        If Not pending.AsyncWaitHandle.WaitOne(60000) Then Throw New TimeoutException("the form's thread did not answer")
        Return CType(Form.EndInvoke(pending), T)
    End Function

    ''' <summary>
    ''' Waits until cond holds, checking it on the UI thread.
    ''' </summary>
    Public Sub WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal seconds As Integer = 60, Optional ByVal what As String = "")
        Dim until As DateTime = Now.AddSeconds(seconds)
        While Not Invoke(cond)
            If Now > until Then Throw New TimeoutException("waited for " & what)
            Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>
    ''' Waits for a shown form of type T other than the host's (with the caption title, if given) and
    ''' lets act answer it on that form's own thread.
    ''' </summary>
    Public Sub AnswerDialog(Of T As Form)(ByVal act As Action(Of T), Optional ByVal title As String = Nothing, Optional ByVal seconds As Integer = 60)
        Dim found As T = Nothing
        WaitFor(Function()
                    found = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f IsNot Form AndAlso f.Visible AndAlso (title Is Nothing OrElse f.Text = title))
                    Return found IsNot Nothing
                End Function, seconds, If(title, GetType(T).Name))
        ' An answer that opens a further dialog returns only when that one closes: its failures
        ' are raised here only when it ends within a few seconds.
        Dim answered As IAsyncResult = found.BeginInvoke(Sub() act(found))
        If answered.AsyncWaitHandle.WaitOne(5000) Then found.EndInvoke(answered)
    End Sub

    ''' <summary>
    ''' Answers Mono's file dialog with the caption title: the file name typed, then its OK button.
    ''' </summary>
    Public Sub AnswerFileDialog(ByVal title As String, ByVal file As String, ByVal button As String)
        AnswerDialog(Of Form)(Sub(f)
                                  f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                  f.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick()
                              End Sub, title)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Close(Nothing)
    End Sub

    ''' <summary>
    ''' Closes every open form, a dialog left by a failed test too, so that the next test starts
    ''' clean: the dialogs first, again until idle holds (a device worker that showed one ends on
    ''' the host's thread) or 30 s pass, then the host's form. What the closed forms leave to the
    ''' finalizer is finalized here, while no form draws. Returns whether idle held.
    ''' </summary>
    Public Function Close(ByVal idle As Func(Of Boolean)) As Boolean
        Dim until As DateTime = Now.AddSeconds(30)
        Dim done As Boolean
        Do
            For Each f As Form In Application.OpenForms.Cast(Of Form)().Reverse().Where(Function(o) o IsNot Form).ToArray()
                CloseForm(f)
            Next
            done = idle Is Nothing OrElse idle()
            If done OrElse Now > until Then Exit Do
            Thread.Sleep(100)
        Loop
        CloseForm(Form)
        GC.Collect()
        GC.WaitForPendingFinalizers()
        Return done
    End Function

    Private Shared Sub CloseForm(ByVal f As Form)
        Try
            f.BeginInvoke(Sub() f.Close()).AsyncWaitHandle.WaitOne(5000)
        Catch ex As Exception
        End Try
    End Sub
End Class
