Option Explicit On
Imports System.IO
Imports System.Net.Mail

''' <summary>
''' Shared helpers of the program: its title and support addresses, the error dialog, paths, ISO
''' weeks, mail, and the conversions of database values.
''' </summary>
Public Module Helper

    Public Const AppTitle As String = "Dorrelin Calendar"
    Public Const SupportEMail As String = "info@company.example"
    Public Const SupportWeb As String = "http://www.company.example"

    Public Sub ShowErr(ByVal ex As Exception)
        Using lForm As New frmError
            lForm.Exception = ex
            lForm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' The folder path with its trailing separator.
    ''' </summary>
    Public Function ProperPath(ByVal pPath As String) As String
        If pPath.EndsWith(Path.DirectorySeparatorChar) OrElse pPath.EndsWith("\") Then Return pPath
        Return pPath & Path.DirectorySeparatorChar
    End Function

    ''' <summary>
    ''' The ISO 8601 week number: the week of the year that holds the Thursday of this week.
    ''' </summary>
    Public Function WeekISO(ByVal pDate As Date) As Integer
        Dim lThursday As Date = pDate.Date.AddDays(3 - (pDate.DayOfWeek + 6) Mod 7)
        Return (lThursday.DayOfYear - 1) \ 7 + 1
    End Function

    ''' <summary>
    ''' The Monday of ISO week pWeek of pYear; week 1 holds the 4th of January.
    ''' </summary>
    Public Function FirstMondayOfWeek(ByVal pYear As Integer, ByVal pWeek As Integer) As Date
        Dim lJan4 As New Date(pYear, 1, 4)
        Return lJan4.AddDays((pWeek - 1) * 7 - (lJan4.DayOfWeek + 6) Mod 7)
    End Function

    ''' <summary>
    ''' Sends a mail through the SMTP server of the program's system.net/mailSettings; an empty
    ''' attachment means none.
    ''' </summary>
    Public Sub SendMail(ByVal pTo As String, ByVal pSubject As String, ByVal pBody As String, ByVal pAttachment As String)
        Using lMail As New MailMessage
            lMail.To.Add(pTo)
            lMail.Subject = pSubject
            lMail.Body = pBody
            If pAttachment.Length > 0 Then lMail.Attachments.Add(New Attachment(pAttachment))
            Using lClient As New SmtpClient
                lClient.Send(lMail)
            End Using
        End Using
    End Sub

    Public Function CDateEx(ByVal pValue As Object) As Date
        If IsDBNull(pValue) Then Return Date.MinValue
        Return CDate(pValue)
    End Function

    ''' <summary>
    ''' The time of day of a stored time, on 1/1/0001 like TimeSerial.
    ''' </summary>
    Public Function CTimeEx(ByVal pValue As Object) As Date
        If IsDBNull(pValue) Then Return Date.MinValue
        Return Date.MinValue.Add(CDate(pValue).TimeOfDay)
    End Function

    Public Function CGuidEx(ByVal pValue As Object) As Guid
        If IsDBNull(pValue) Then Return Guid.Empty
        If TypeOf pValue Is Guid Then Return DirectCast(pValue, Guid)
        Return New Guid(pValue.ToString)
    End Function

    Public Function CIntEx(ByVal pValue As Object) As Integer
        If IsDBNull(pValue) Then Return 0
        Return CInt(pValue)
    End Function

End Module
