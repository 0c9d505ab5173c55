Option Explicit On
''' <summary>
''' Asks which entries of a series to delete: this one, this and the earlier ones, this and the
''' later ones, or the whole series.
''' </summary>
Public Class frmDelSeries

    Private Sub frmDelSeries_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = gCalendar.Localisation.Text(340)
        optThisEntry.Text = gCalendar.Localisation.Text(341)
        optEarlierEntries.Text = gCalendar.Localisation.Text(342)
        optLaterEntries.Text = gCalendar.Localisation.Text(343)
        optWholeSeries.Text = gCalendar.Localisation.Text(344)
        cmdCancel.Text = gCalendar.Localisation.Text(361)
    End Sub

End Class
