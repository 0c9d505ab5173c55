Option Explicit On
''' <summary>
''' The main window: the week view and the menu of the program.
''' </summary>
Public Class frmCalendar
    Implements iLocalisation

    ''' <summary>
    ''' The week view is initialised before its day is set, so the first ActDay shows a ready view.
    ''' </summary>
    Private Sub frmCalendar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The form is attached to gCalendar before ChangeLanguage reads texts through
            ' gCalendar.
            gCalendar.AttachFrmCalendar(Me)
            ' Restart is handled only when the calendar runs as its own program, because
            ' Application.Restart would restart a hosting program too.
            If gCalendar.IsApp Then AddHandler gCalendar.Restart, AddressOf Calendar_Restart
            ChangeLanguage()
            WeekView1.Init()
            WeekView1.ActDay = Today
        Catch ex As Exception
            Helper.ShowErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' A hosting program's window only hides, so that ShowCalendar can bring it back; it closes
    ''' when the calendar shuts down.
    ''' </summary>
    Private Sub frmCalendar_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' A hidden window skips WeekView1.ShutDown, so grid settings are saved only when the
        ' window really closes.
        If Not gCalendar.IsApp AndAlso Not gCalendar.ShuttingDown Then
            e.Cancel = True
            Me.Hide()
            Exit Sub
        End If
        ' An error in ShutDown is shown but does not cancel the closing.
        Try
            WeekView1.ShutDown()
        Catch ex As Exception
            Helper.ShowErr(ex)
        End Try
    End Sub

    Private Sub Calendar_Restart()
        Application.Restart()
    End Sub

    Public Sub ChangeLanguage() Implements iLocalisation.ChangeLanguage
        ' The title stays the constant AppTitle in every language.
        Me.Text = Helper.AppTitle
        mnuCalendar.Text = gCalendar.Localisation.Text(300)
        mnuDataBase.Text = gCalendar.Localisation.Text(301)
        mnuLanguage.Text = gCalendar.Localisation.Text(302)
        mnuAbout.Text = gCalendar.Localisation.Text(303)
    End Sub

    Private Sub mnuDataBase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDataBase.Click
        Try
            ' A restart is requested only when ChooseDataBase returns True.
            If gCalendar.ChooseDataBase() Then gCalendar.RequestRestart()
        Catch ex As Exception
            Helper.ShowErr(ex)
        End Try
    End Sub

    Private Sub mnuLanguage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLanguage.Click
        gCalendar.ChangeLanguage()
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        ' The Using block disposes the dialog once it has closed.
        Using lForm As New frmAbout
            lForm.ShowDialog(Me)
        End Using
    End Sub

End Class
