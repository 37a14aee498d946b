Imports System.Threading
Imports System.Windows.Forms

''' <summary>
''' Runs a form on a UI thread of its own, as the program's message loop would, for the tests
''' that drive the parts through their forms.
''' </summary>
Public Class UiHost
    Implements IDisposable

    Public ReadOnly Form As Form
    Private ReadOnly ui As Thread

    Public Sub New(ByVal create As Func(Of Form))
        Dim shown As New ManualResetEventSlim()
        Dim made As Form = Nothing
        Dim failed As Exception = Nothing
        ui = New Thread(Sub()
                            Try
                                made = create()
                            Catch ex As Exception
                                failed = ex
                                shown.Set()
                                Return
                            End Try
                            AddHandler made.Shown, Sub() shown.Set()
                            Application.Run(made)
                        End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        Assert.True(shown.Wait(30000), "the form did not show")
        If failed IsNot Nothing Then Throw New InvalidOperationException("the form could not be made", failed)
        Form = made
    End Sub

    Public Sub Invoke(ByVal action As Action)
        Form.Invoke(action)
    End Sub

    Public Function Invoke(Of T)(ByVal f As Func(Of T)) As T
        Return CType(Form.Invoke(f), T)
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

    ''' <summary>
    ''' Closes every open form, a dialog left by a failed test too, so that the next test starts
    ''' clean.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToArray()
            Try
                f.Invoke(Sub() f.Close())
            Catch ex As Exception
            End Try
        Next
        ui.Join(10000)
    End Sub
End Class
