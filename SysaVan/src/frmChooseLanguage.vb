Option Explicit On
''' <summary>
''' Lists the languages of Calendar.LNG; OK makes the chosen one the program's language.
''' </summary>
Public Class frmChooseLanguage

    ''' <summary>
    ''' Holds the language IDs in the same order as lstLanguages' items, so a list index maps to its
    ''' ID.
    ''' </summary>
    Private mLanguageIDs As New List(Of String)

    Private Sub frmChooseLanguage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = gCalendar.Localisation.Text(350)
        cmdCancel.Text = gCalendar.Localisation.Text(361)
        For Each lLanguage As KeyValuePair(Of String, String) In gCalendar.Localisation.Languages
            mLanguageIDs.Add(lLanguage.Key)
            lstLanguages.Items.Add(lLanguage.Value)
        Next
        ' A current language that is not in the file gives IndexOf -1, and Math.Max turns that
        ' into the first entry.
        lstLanguages.SelectedIndex = Math.Max(0, mLanguageIDs.IndexOf(gCalendar.Localisation.Language))
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The language changes only when an entry is selected.
        If lstLanguages.SelectedIndex >= 0 Then gCalendar.ChangeLanguage(mLanguageIDs(lstLanguages.SelectedIndex))
    End Sub

End Class
