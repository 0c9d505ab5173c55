''' <summary>
''' A control that shows its texts anew in the current language.
''' </summary>
Public Interface iLocalisation
    Sub ChangeLanguage()
End Interface
