''' <summary>
''' The base form of the program's dialogs.
''' </summary>
Public Class frmTemplate
    Inherits System.Windows.Forms.Form
End Class
