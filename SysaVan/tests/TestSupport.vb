Imports System.IO
Imports Microsoft.Win32

' The tests share the calendar, its connection and the registry: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module TestSupport

    ''' <summary>
    ''' Calendar reads Data\Calendar.LNG beside the running program: under dotnet test, the test
    ''' host's folder. The program's copy comes from the test output.
    ''' </summary>
    Friend ReadOnly LngPath As String = Path.Combine(Application.StartupPath, "Data", "Calendar.LNG")

    Friend Function NewDataBaseName() As String
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString & ".CL3")
    End Function

    ''' <summary>
    ''' Starts the calendar as a hosting program does, on the database pDataBase; a missing file
    ''' is created.
    ''' </summary>
    Friend Function NewCalendar(ByVal pDataBase As String) As Calendar
        Directory.CreateDirectory(Path.GetDirectoryName(LngPath))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "Calendar.LNG"), LngPath, True)
        Return StartCalendar(pDataBase)
    End Function

    Friend Function StartCalendar(ByVal pDataBase As String) As Calendar
        Registry.CurrentUser.CreateSubKey("software\dorrelin\calendar").SetValue("DataBase", pDataBase)
        Return New Calendar("EN", New Modena.msRecord(Path.GetDirectoryName(pDataBase)))
    End Function

    ''' <summary>
    ''' Runs pAnswer on the next form of that type name as soon as it shows, as a user would;
    ''' returns the handler, for a test to remove it when no such form came.
    ''' </summary>
    Friend Function Answer(ByVal pTypeName As String, ByVal pAnswer As Action(Of Form)) As EventHandler
        Dim lHandler As EventHandler = Nothing
        lHandler = Sub(sender, e)
                       For Each lForm As Form In Application.OpenForms
                           If lForm.GetType.Name = pTypeName AndAlso lForm.Visible Then
                               RemoveHandler Application.Idle, lHandler
                               pAnswer(lForm)
                               Exit For
                           End If
                       Next
                   End Sub
        AddHandler Application.Idle, lHandler
        Return lHandler
    End Function

End Module
