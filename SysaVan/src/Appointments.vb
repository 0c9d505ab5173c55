' Manages appointment rows in the Items table through a lazily created dbTable and a set of
' DbCommands built once in the constructor. Reads go through ItemsOneDay and ItemByGuid, writes
' through UpdateItem and AddSeries, and deletes through DeleteItem. For a row that belongs to a
' series, DeleteItem asks the user in frmDelSeries how much of the series to remove. Some
' parameter objects are shared by two commands, so setting a value for one call also sets it for
' the other. The table's AfterInit and PreStore events fill defaults on new records and normalise
' times before each store.
Imports System.Data.SQLite
Imports System.Data.Common
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports Microsoft.Win32


Public Class Appointments
  Implements IDisposable


  ''' <summary>
  ''' WithEvents, so the AfterInit and PreStore handlers at the end of the class are attached
  ''' whenever ItemTable assigns a new dbTable. AddSeries and UpdateItem also use this field
  ''' directly.
  ''' </summary>
  Private WithEvents mItemTable As dbTable
  ''' <summary>
  ''' Prefixed to the exception Source in each Catch, so a failure in DeleteItem reads
  ''' ".Appointments.DeleteItem." followed by the original source.
  ''' </summary>
  Const mClassName As String = ".Appointments."

  Private mCommandByGUID As DbCommand
  Private mParByGUID As DbParameter

  Private mCommandExistByGUID As DbCommand

  Private mCommandSelectOneDay As DbCommand
  Private mParSelectStartDay As DbParameter

  Private mCommandDeleteSeries As DbCommand
  Private mParDeleteSeriesGUID As DbParameter


    Public Sub New()
        ' mParByGUID is added to both mCommandByGUID and mCommandExistByGUID, and
        ' mParSelectStartDay to both mCommandSelectOneDay and mCommandDeleteSeries, so one Value
        ' assignment feeds both commands of a pair.
        mParByGUID = DBHelper.NewDBCommandParameter
        With mParByGUID
            .SourceColumn = "ItemGUID"
            .ParameterName = "@ItemGUID"
        End With
        mParSelectStartDay = DBHelper.NewDBCommandParameter
        With mParSelectStartDay
            .SourceColumn = "ThisDay"
            .ParameterName = "@ThisDay"
        End With
        mParDeleteSeriesGUID = DBHelper.NewDBCommandParameter
        With mParDeleteSeriesGUID
            .SourceColumn = "SeriesGUID"
            .ParameterName = "@SeriesGuid"
        End With

        mCommandSelectOneDay = DBHelper.NewDBCommand
        mCommandSelectOneDay.CommandText = "SELECT * FROM [Items] WHERE [ThisDay]=@ThisDay ORDER BY [StartTime]"
        mCommandSelectOneDay.Parameters.Add(mParSelectStartDay)

        mCommandByGUID = DBHelper.NewDBCommand
        mCommandByGUID.CommandText = "SELECT * FROM [Items] WHERE [ItemGUID]=@ItemGUID"
        mCommandByGUID.Parameters.Add(mParByGUID)


        mCommandExistByGUID = DBHelper.NewDBCommand
        mCommandExistByGUID.CommandText = "SELECT COUNT(0) FROM [Items] WHERE [ItemGUID]=@ItemGUID"
        mCommandExistByGUID.Parameters.Add(mParByGUID)


        ' No CommandText is set here. DeleteItem builds the statement on each call, and it may or
        ' may not use @ThisDay, so both parameters are bound up front.
        mCommandDeleteSeries = DBHelper.NewDBCommand
        mCommandDeleteSeries.Parameters.Add(mParSelectStartDay)
        mCommandDeleteSeries.Parameters.Add(mParDeleteSeriesGUID)
    End Sub

    ''' <summary>
    ''' Returns True when the row was deleted or was never there, and False only when the user
    ''' cancels the series dialog.
    ''' </summary>
    Public Function DeleteItem(pItemID As Int64) As Boolean
        Try
            Dim item As DataRow = Me.ItemTable.Record(pItemID)
            If item Is Nothing Then Return True
            If IsDBNull(item("SeriesGuid")) Then
                'keine Serie -> normal löschen
                Me.ItemTable.Delete()
                Return True
            Else
                ' Both values are set before the dialog so that every delete variant below finds
                ' its parameters ready. The whole-series statement simply leaves @ThisDay unused.
                mParDeleteSeriesGUID.Value = item("SeriesGuid")
                mParSelectStartDay.Value = item("ThisDay")
                Dim SQL As String = "DELETE FROM [ITEMS] WHERE [SeriesGUID]=@SeriesGuid"
                Using lForm As New frmDelSeries
                    With lForm
                        .ShowDialog()
                        If .DialogResult = Windows.Forms.DialogResult.Cancel Then
                            Return False
                        End If
                        If .optThisEntry.Checked Then
                            Me.ItemTable.Delete()
                            Return True
                        End If
                        ' Both bounds include the selected day itself. With none of the three
                        ' options checked, the statement stays unfiltered and removes every row of
                        ' the series, including the base row whose SeriesGUID equals its own
                        ' ItemGuid.
                        If .optEarlierEntries.Checked Then
                            'Alle Items in der Serie vor dem ausgewählten Tag löschen
                            SQL &= " AND [ThisDay]<=@ThisDay"
                        ElseIf .optLaterEntries.Checked Then
                            'Alle Items in der Serie nach dem ausgewählten Tag löschen
                            SQL &= " AND [ThisDay]>=@ThisDay"
                        End If
                    End With
                End Using
                ' Runs as a plain command against the database rather than through ItemTable.
                mCommandDeleteSeries.CommandText = SQL
                mCommandDeleteSeries.ExecuteNonQuery()

                Return True
            End If
        Catch ex As Exception
            ex.Source = mClassName & "DeleteItem." & ex.Source
            Throw ex
        End Try
    End Function

    Friend Function DeleteItem(p As Appointment) As Boolean
        Try
            ' Delegates to the ID overload. An exception passes through both Catch blocks, so its
            ' Source gains the prefix twice.
            Return DeleteItem(p.RowID)
        Catch ex As Exception
            ex.Source = mClassName & "DeleteItem." & ex.Source
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Matches ThisDay by equality, so pThisDay must carry the same value as stored, time part
    ''' included. The rows come back sorted by StartTime.
    ''' </summary>
    Public Function ItemsOneDay(pThisDay As Date) As DataTable
        mParSelectStartDay.Value = pThisDay
        Return DBHelper.Selection(mCommandSelectOneDay)
    End Function

    Public Function ItemByGuid(pGUID As Guid) As Appointment
        Try
            mParByGUID.Value = pGUID
            ' The count query runs first, so a missing GUID returns Nothing without building a
            ' DataTable. Both commands read the same shared parameter, and only the first matching
            ' row is converted.
            If CInt(mCommandExistByGUID.ExecuteScalar()) > 0 Then
                Dim tb As DataTable = DBHelper.Selection(mCommandByGUID)

                If tb Is Nothing Then Return Nothing
                If tb.Rows.Count > 0 Then
                    Dim lResult As Appointment = New Appointment
                    lResult.FromDataRow(tb.Rows(0))
                    Return lResult
                Else
                    Return Nothing
                End If
            End If
        Catch ex As Exception
            ex.Source = mClassName & "ItemByGuid." & ex.Source
            Throw ex
        End Try
        Return Nothing
    End Function

    Friend Sub UpdateItem(p As Appointment)
        Try
            ' An unknown or not yet saved RowID gives no record, so a new one is created instead.
            ' This lets the method serve both insert and update.
            Dim dtr As DataRow = Me.ItemTable.Record(p.RowID)
            If dtr Is Nothing Then
                dtr = mItemTable.NewRecord
            End If
            p.ToDataRow(dtr)
            Me.ItemTable.Update()
            ' Reading ID back after Update hands the key of a newly inserted row to p, so a later
            ' UpdateItem on the same object finds that row.
            p.RowID = CLng(dtr("ID"))
        Catch ex As Exception
            ex.Source = mClassName & "UpdateItem." & ex.Source
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Created on first use. Assigning the WithEvents field attaches the event handlers.
    ''' </summary>
    Public Function ItemTable() As dbTable
        Try
            If mItemTable Is Nothing Then
                mItemTable = New dbTable("Items")
            End If
            Return mItemTable
        Catch ex As Exception
            ex.Source = mClassName & "ItemTable." & ex.Source
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Copies the base item along a recurrence, at most pNumber times and no later than pUpto,
    ''' inside one transaction, then reports the count created. mItemTable is used directly, so
    ''' ItemTable must have run before. A missing base row returns quietly before any transaction
    ''' starts.
    ''' </summary>
    Public Sub AddSeries(pBaseID As Int64, pType As Appointment.e_AppointmentType, pInterval As Int32, pUpto As Date, pNumber As Int32)

        Dim dtr As DataRow = mItemTable.Record(pBaseID)
        If dtr Is Nothing Then Return

        Try
            DBHelper.BeginTransaction()

            ' Marking the base row with its own GUID makes it the first member of the series, so
            ' DeleteItem treats it as part of it.
            dtr("SeriesGUID") = dtr("ItemGuid")
            mItemTable.Update()

            Dim vSkip As Boolean

            Dim vInterval As String = ""
            Dim vThisDay As Date = dtr("ThisDay")
            Dim vDayFilter As Int32 = 0
            Dim vAccepted As Int32 = 0
            Dim vCreated As Int32
            Dim vStep As Int32 = 0

            ' Maps the type onto a DateAdd interval. The three weekday types step by days and set
            ' a filter that is checked inside the loop.
            Select Case pType
                Case Appointment.e_AppointmentType.eAT_Daily
                    vInterval = "d"
                Case Appointment.e_AppointmentType.eAT_Weekly
                    vInterval = "ww"
                Case Appointment.e_AppointmentType.eAT_Monthly
                    vInterval = "m"
                Case Appointment.e_AppointmentType.eAT_Yearly
                    vInterval = "yyyy"
                Case Appointment.e_AppointmentType.eAT_MoFr
                    vInterval = "d"
                    vDayFilter = 1
                Case Appointment.e_AppointmentType.eAT_MoSa
                    vInterval = "d"
                    vDayFilter = 2
                Case Appointment.e_AppointmentType.eAT_SaSu
                    vInterval = "d"
                    vDayFilter = 3
                Case Appointment.e_AppointmentType.eAT_QuarterYear
                    vInterval = "q"
            End Select
            ' An unhandled type leaves the interval empty. Rolling back also drops the SeriesGUID
            ' already written to the base row.
            If vInterval.Length = 0 Then
                DBHelper.RollBackTransaction()
                Exit Sub
            End If

            While True
                ' Each step counts from the base day, so a monthly series from the 31st keeps the
                ' month's end. With pInterval zero or less the date never passes pUpto, and only
                ' the pNumber limit ends the loop.
                vStep += 1
                vThisDay = DateAdd(vInterval, pInterval * vStep, dtr("ThisDay"))

                If vThisDay > pUpto Then Exit While
                vSkip = False

                ' Weekday with vbMonday numbers Monday 1 to Sunday 7. For a daily MoFr series from
                ' a Friday with pInterval 1, steps 1 and 2 land on Saturday and Sunday and are
                ' skipped, and step 3 lands on Monday as the first accepted. Skipped days do not
                ' count toward pNumber.
                Select Case vDayFilter
                    Case 1 'Mo-FR
                        Select Case Weekday(vThisDay, vbMonday)
                            Case 1 To 5
                            Case Else
                                vSkip = True
                        End Select
                    Case 2 'Mo-SA
                        Select Case Weekday(vThisDay, vbMonday)
                            Case 1 To 6
                            Case Else
                                vSkip = True
                        End Select
                    Case 3 'SA-SO
                        Select Case Weekday(vThisDay, vbMonday)
                            Case 6, 7
                            Case Else
                                vSkip = True
                        End Select
                End Select

                If vSkip = False Then
                    vAccepted += 1
                    ' The pNumber check comes before the row is created, so pNumber 3 yields at
                    ' most 3 new rows, and 0 yields none.
                    If vAccepted > pNumber Then Exit While

                    ' The copy carries the day, times, text, alert type and group. Neither
                    ' Priority nor ItemGUID is copied.
                    Dim dtNew As DataRow
                    dtNew = ItemTable.NewRecord
                    dtNew("SeriesGUID") = dtr("ItemGuid")
                    dtNew("ThisDay") = vThisDay
                    dtNew("StartTime") = dtr("StartTime")
                    dtNew("EndTime") = dtr("EndTime")
                    dtNew("Text") = dtr("Text")
                    dtNew("AlertType") = dtr("AlertType")
                    dtNew("Group") = dtr("Group")
                    ItemTable.Update()
                    vCreated += 1
                End If
            End While

            DBHelper.CommitTransaction()

            ' Text 149 serves as a format string with vCreated as its argument, and text 108 as
            ' the caption.
            MsgBox(String.Format(gCalendar.Localisation.Text(149), vCreated), vbInformation, gCalendar.Localisation.Text(108))

        Catch ex As Exception
            ' Rolls back the base row's SeriesGUID and every copy already stored, then rethrows.
            DBHelper.RollBackTransaction()
            ex.Source = mClassName & "AddSeries." & ex.Source
            Throw ex
        End Try
    End Sub

#Region "IDisposable Support"

    Private disposedValue As Boolean = False

    ''' <summary>
    ''' Disposes the four commands and the table once. disposedValue is set even when this is called
    ''' with disposing False.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then

                If mCommandSelectOneDay IsNot Nothing Then
                    mCommandSelectOneDay.Dispose()
                    mCommandSelectOneDay = Nothing
                End If

                If mCommandByGUID IsNot Nothing Then
                    mCommandByGUID.Dispose()
                    mCommandByGUID = Nothing
                End If

                If mCommandExistByGUID IsNot Nothing Then
                    mCommandExistByGUID.Dispose()
                    mCommandExistByGUID = Nothing
                End If

                If mCommandDeleteSeries IsNot Nothing Then
                    mCommandDeleteSeries.Dispose()
                    mCommandDeleteSeries = Nothing
                End If

                If mItemTable IsNot Nothing Then
                    mItemTable.Dispose()
                    mItemTable = Nothing
                End If
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

  ''' <summary>
  ''' Gives each freshly initialised record a new ItemGUID and default Priority, Group and AlertType
  ''' values. AddSeries then overwrites Group and AlertType with the base row's values.
  ''' </summary>
  Private Sub mItemTable_AfterInit() Handles mItemTable.AfterInit
    With mItemTable.Record
      .Item("ItemGUID") = Guid.NewGuid
      .Item("Priority") = 0
      .Item("Group") = 1
      .Item("AlertType") = 0
    End With
  End Sub

  ''' <summary>
  ''' Runs before each store. It stamps ChangedAt and reduces StartTime and EndTime to a time of day
  ''' by a round trip through the short time string. Under a culture whose short time omits seconds,
  ''' a value holding 14:30:45 becomes 14:30, and its date part is dropped.
  ''' </summary>
  Private Sub mItemTable_PreStore() Handles mItemTable.PreStore
    With mItemTable.Record
      .Item("ChangedAt") = Date.Now
      If IsDate(.Item("StartTime")) Then .Item("StartTime") = CDate(CDate(.Item("StartTime")).ToShortTimeString)
      If IsDate(.Item("EndTime")) Then .Item("EndTime") = CDate(CDate(.Item("EndTime")).ToShortTimeString)
    End With
  End Sub

End Class
