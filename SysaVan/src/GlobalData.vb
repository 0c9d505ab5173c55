' Holds one shared Calendar reference that forms such as frmAbout read.
Option Explicit On
Public Class GlobalData

    Public Shared gCalendar As Calendar

End Class
