' Replaces the built-in MsgBox so dialogs shown without a title get the application title.
Option Explicit On
Module GlobalMod

    Public Function MsgBox(ByVal Prompt As Object, Optional ByVal Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal Title As Object = Nothing) As Microsoft.VisualBasic.MsgBoxResult

        ' Only a missing title is replaced, and any title the caller passes is kept.
        If Title Is Nothing Then
            Title = Helper.AppTitle
        End If
        Return Microsoft.VisualBasic.MsgBox(Prompt, Buttons, Title)
    End Function


End Module
