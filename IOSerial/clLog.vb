' Appends timestamped text to two independent series of log files, "rw" and "f", in the
' application directory. The constructor deletes every .log file there and creates rw0.log and
' f0.log. WriteLine and Write then open a writer on the current file of the chosen series, write,
' and close it on each call. Each series counts its own lines and switches to the next numbered
' file at the limit. Errors are shown in a message box, not thrown.
Imports System
Imports System.IO
Imports System.Linq
Imports System.Text


Public Class clLog
    Implements IDisposable


    Private mFileName As String = "rw0.log"
    Private mFileNameF As String = "f0.log"
    Private mPath As String = My.Application.Info.DirectoryPath + "\"
    Private mSW As StreamWriter
    ''' <summary>
    ''' When False, WriteLine and Write return without touching any file.
    ''' </summary>
    Public WRITE_LOG As Boolean = True
    Private cnt_line_rw As Integer = 0
    Private cnt_line_f As Integer = 0
    Private cnt_idx_filename_rw As Integer = 0
    Private cnt_idx_filename_f As Integer = 0
    ''' <summary>
    ''' Lines per file; rotation happens once a counter passes max_line_count - 1.
    ''' </summary>
    Private Const max_line_count As Integer = 32000

    ''' <summary>
    ''' Counts one line for the "rw" series. On the 32000th call the counter becomes 32000, which is
    ''' greater than 31999, so it resets to 0, the index becomes 1, and an empty rw1.log is created
    ''' and becomes current.
    ''' </summary>
    Private Sub checknewfile_rw()
        cnt_line_rw += 1
        If cnt_line_rw > max_line_count - 1 Then
            cnt_line_rw = 0
            cnt_idx_filename_rw += 1
            mFileName = "rw" + cnt_idx_filename_rw.ToString() + ".log"
            File.Create(mPath + mFileName).Close()
        End If
    End Sub

    ''' <summary>
    ''' Same rotation as checknewfile_rw, but with the "f" series' own counter and index.
    ''' </summary>
    Private Sub checknewfile_f()
        cnt_line_f += 1
        If cnt_line_f > max_line_count - 1 Then
            cnt_line_f = 0
            cnt_idx_filename_f += 1
            mFileNameF = "f" + cnt_idx_filename_f.ToString() + ".log"
            File.Create(mPath + mFileNameF).Close()
        End If
    End Sub


    Public ReadOnly Property GetCurentFileNameF() As String
        Get
            Return mFileNameF
        End Get
    End Property

    Public ReadOnly Property GetCurentFileNameRW() As String
        Get
            Return mFileName
        End Get
    End Property


    Public Sub New()
        Try
            ' Removes every .log file in the directory, not only these two series; an error is
            ' reported and construction continues.
            Dim fl As String() = Directory.GetFiles(mPath, "*.log")
            Dim f As String
            For Each f In fl
                File.Delete(f)
            Next
              
        Catch ex As Exception
            MessageBox.Show(ex.Message, "LOG", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

        File.Create(mPath + mFileName).Close()
        File.Create(mPath + mFileNameF).Close()
        cnt_line_rw = 0
        cnt_idx_filename_rw = 0

        cnt_line_f = 0
        cnt_idx_filename_f = 0
    End Sub

    Public Sub WriteLine(ByVal message As String, Optional ByVal AddCrlf As Boolean = True, Optional ByVal only_f As Boolean = False)
        If WRITE_LOG Then
            Try
                If Not only_f Then
                    mSW = New StreamWriter(mPath + mFileName, True, Encoding.GetEncoding(1251))
                Else
                    mSW = New StreamWriter(mPath + mFileNameF, True, Encoding.GetEncoding(1251))
                End If
                If AddCrlf Then
                    ' The line is counted after it is written, so a rotation only affects the next
                    ' call.
                    mSW.WriteLine(Now.ToString + vbTab + message)
                    If Not only_f Then
                        checknewfile_rw()
                    Else
                        checknewfile_f()
                    End If

                Else
                    ' Without an added line break, a line is counted only if the message contains
                    ' CRLF, and only once however many it holds.
                    If message.Contains(vbCrLf) Then
                        If Not only_f Then
                            checknewfile_rw()
                        Else
                            checknewfile_f()
                        End If
                      
                    End If
                    ' The writer was opened before the rotation check, so this text still goes to
                    ' the previous file even if a new one was just created.
                    mSW.Write(Now.ToString + vbTab + message)
                End If
                mSW.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Log", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            End Try
        End If
    End Sub

    Public Sub Write(ByVal message As String, Optional ByVal only_f As Boolean = False)
        If WRITE_LOG Then
            Try

                If Not only_f Then
                    mSW = New StreamWriter(mPath + mFileName, True, Encoding.GetEncoding(1251))
                Else
                    mSW = New StreamWriter(mPath + mFileNameF, True, Encoding.GetEncoding(1251))
                End If

                ' Written before the rotation check, so the text lands in the file that was
                ' current when the call began; unlike WriteLine, no timestamp is added.
                mSW.Write(message)
                mSW.Close()
                If message.Contains(vbCrLf) Then
                    If Not only_f Then
                        checknewfile_rw()
                    Else
                        checknewfile_f()
                    End If

                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Log", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            End Try
        End If
    End Sub


#Region "IDisposable Support"
    Private disposedValue As Boolean ' Для выявления избыточных вызовов

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' The writer is already closed after every write, so disposal only drops the
                ' reference.
                mSW = Nothing
            End If

        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    'This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

End Class
