Option Explicit On
''' <summary>
''' Asks which entries of a series to delete: this one (RadioButton1), this and the earlier ones
''' (RadioButton2), this and the later ones (RadioButton3), or the whole series (RadioButton4).
''' </summary>
Public Class frmDelSeries

    Private Sub frmDelSeries_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = gCalendar.Localisation.Text(340)
        RadioButton1.Text = gCalendar.Localisation.Text(341)
        RadioButton2.Text = gCalendar.Localisation.Text(342)
        RadioButton3.Text = gCalendar.Localisation.Text(343)
        RadioButton4.Text = gCalendar.Localisation.Text(344)
        cmdCancel.Text = gCalendar.Localisation.Text(361)
    End Sub

End Class
