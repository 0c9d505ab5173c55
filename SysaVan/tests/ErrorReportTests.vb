Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' The error dialog's report by mail.
''' </summary>
Public Class ErrorReportTests

    ''' <summary>
    ''' A one-mail SMTP server on this machine, at the port of the tests' App.config; returns the
    ''' mail's data with its soft line breaks joined.
    ''' </summary>
    Private Shared Function ReceiveOneMail(ByVal pListener As TcpListener) As String
        ' Only one client is accepted, so the function serves a single mail session and returns
        ' its text.
        Using lClient As TcpClient = pListener.AcceptTcpClient(), lStream As NetworkStream = lClient.GetStream()
            Dim lReader As New StreamReader(lStream)
            ' AutoFlush sends each reply at once, so the client never waits on a buffered answer.
            ' CRLF line ends are what SMTP expects.
            Dim lWriter As New StreamWriter(lStream) With {.AutoFlush = True, .NewLine = vbCrLf}
            Dim lMail As New Text.StringBuilder
            Dim lInData As Boolean = False
            ' In SMTP the server speaks first, with a 220 greeting.
            lWriter.WriteLine("220 localhost")
            Do
                Dim lLine As String = lReader.ReadLine()
                If lLine Is Nothing Then Exit Do
                ' A line holding only a dot ends the DATA part. Every line between DATA and that
                ' dot is collected as the mail.
                If lInData AndAlso lLine = "." Then
                    lInData = False
                    lWriter.WriteLine("250 OK")
                ElseIf lInData Then
                    lMail.AppendLine(lLine)
                ElseIf lLine.StartsWith("DATA") Then
                    lInData = True
                    lWriter.WriteLine("354 Go on")
                ElseIf lLine.StartsWith("QUIT") Then
                    lWriter.WriteLine("221 Bye")
                    Exit Do
                Else
                    ' Every other command, such as EHLO, MAIL FROM or RCPT TO, is simply accepted.
                    lWriter.WriteLine("250 OK")
                End If
            Loop
            ' Quoted-printable soft breaks, an equals sign at the end of a line, are removed. This
            ' lets long lines such as the stack trace be searched whole.
            Return lMail.ToString.Replace("=" & vbCrLf, "")
        End Using
    End Function

    <Fact>
    Public Sub ErrorReportIsMailedWithMessageAndStack()
        ' Port 2525 must match the SMTP port in the tests' App.config, or the mail goes elsewhere
        ' and the wait times out.
        Dim lListener As New TcpListener(IPAddress.Loopback, 2525)
        lListener.Start()
        Try
            ' The server runs on another thread so it can answer while the click below sends the
            ' mail.
            Dim lMail As Threading.Tasks.Task(Of String) = Threading.Tasks.Task.Run(Function() ReceiveOneMail(lListener))
            Dim lError As Exception = Nothing
            Try
                ' Throwing and catching gives the exception a real stack trace that contains this
                ' test's name, which the mail is checked for.
                Throw New InvalidOperationException("Calendar broke")
            Catch ex As Exception
                lError = ex
            End Try
            Using lForm As New frmError
                lForm.Exception = lError
                lForm.Show()
                lForm.cmdEMail.PerformClick()
            End Using
            Assert.True(lMail.Wait(10000))
            Assert.Contains("To: info@company.example", lMail.Result)
            Assert.Contains("Calendar broke//System.InvalidOperationException", lMail.Result)
            Assert.Contains("ErrorReportIsMailedWithMessageAndStack", lMail.Result)
        Finally
            ' Stop runs in Finally, so the port is freed even when an assertion fails.
            lListener.Stop()
        End Try
    End Sub

End Class
