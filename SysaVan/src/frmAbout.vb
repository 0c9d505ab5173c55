' Fills the About dialog from the shared calendar's localised texts and licence details, closes it
' on OK, and opens the support site on request.
Option Explicit On
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Application.ProductName
        Version.Text = String.Format("{0:G} {1:G} ", Helper.AppTitle, Application.ProductVersion)
        ' GlobalData.gCalendar must be set before this form loads.
        Copyright.Text = GlobalData.gCalendar.Localisation.Text(5)
        ' Non-demo copies show text 7 and the user, while demo copies show text 6, a blank line
        ' and the watermark.
        If Not GlobalData.gCalendar.Modena.Demo Then
            lblCopy.Text = GlobalData.gCalendar.Localisation.Text(7) & vbCr & vbLf & GlobalData.gCalendar.Modena.User
        Else
            lblCopy.Text = GlobalData.gCalendar.Localisation.Text(6) & vbCr & vbLf & vbCr & vbLf & GlobalData.gCalendar.Modena.Watermark
        End If
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Me.Close()
    End Sub

    Private Sub btDorrelin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btDorrelin.Click
        ' A failure to start the browser is ignored, so the dialog stays open.
        Try
            System.Diagnostics.Process.Start(Helper.SupportWeb)
        Catch ex As Exception

        End Try
    End Sub
End Class
