''' <summary>
''' Shows an exception passed in through the Exception property, which must be set before the form
''' loads. The load handler puts the message in one box and the full exception text in another, and
''' the e-mail button sends both to the support address, joined by "//".
''' </summary>
Public Class frmError
    Private mException As Exception

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

    Private Sub cmdEMail_Click(sender As Object, e As EventArgs) Handles cmdEMail.Click
        Try
            Dim vsubj As String = "Error-Report " + System.Windows.Forms.Application.ProductName + " " + System.Windows.Forms.Application.ProductVersion
            Helper.SendMail(Helper.SupportEMail, vsubj, txMsg.Text + "//" + txSource.Text, "")
        Catch ex As Exception
            ' Prefixes the form and handler name to the error source before rethrowing, so the
            ' caller can tell that sending the mail failed.
            ex.Source = Me.Name + ".cmdEMail(), " + ex.Source
            Throw ex
        End Try

    End Sub

    Private Sub frmError_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txMsg.Text = mException.Message
        txSource.Text = mException.ToString

    End Sub

    Public Property Exception() As Exception
        Get
            Return mException
        End Get
        Set(ByVal value As Exception)
            mException = value
        End Set
    End Property

End Class
