''' <summary>
''' Appointments and series in the database, through Calendar and Appointments as the program
''' joins them.
''' </summary>
Public Class AppointmentsTests

    ''' <summary>
    ''' 14 December 2026 is a Monday, so days 14 to 18 are Monday to Friday and 19 and 20 are the
    ''' weekend.
    ''' </summary>
    Private Shared ReadOnly mMonday As New Date(2026, 12, 14)

    ''' <summary>
    ''' Reads the appointment back by its ItemGUID, so the tests check what the database holds
    ''' rather than the object they built.
    ''' </summary>
    Private Shared Function Store(ByVal pDay As Date, ByVal pText As String) As Appointment
        Dim lItem As New Appointment
        lItem.ThisDay = pDay
        lItem.StartTime = TimeSerial(9, 30, 0)
        lItem.Text = pText
        lItem.StoreData()
        Return gCalendar.Appointments.ItemByGuid(lItem.ItemGUID)
    End Function

    ''' <summary>
    ''' The handler keeps the title of the message box that AddSeries shows and closes it. lMessage
    ''' stays Nothing when no such box appears.
    ''' </summary>
    Private Shared Function AddSeries(ByVal pBase As Appointment, ByVal pType As Appointment.e_AppointmentType, ByVal pInterval As Integer, ByVal pUpto As Date, ByVal pNumber As Integer) As String
        Dim lMessage As String = Nothing
        Answer("MessageBoxForm", Sub(f)
                                     lMessage = f.Text
                                     f.Close()
                                 End Sub)
        ' ItemTable runs before AddSeries in the same order as DayView's series menu.
        gCalendar.Appointments.ItemTable()
        gCalendar.Appointments.AddSeries(pBase.RowID, pType, pInterval, pUpto, pNumber)
        Return lMessage
    End Function

    ''' <summary>
    ''' Lists the day of the month of every stored row in date order, e.g. "14,15,17,18".
    ''' </summary>
    Private Shared Function Days() As String
        Dim lDays As New List(Of String)
        For Each lRow As DataRow In DBHelper.DataTableSelEdit("SELECT * FROM [Items] ORDER BY [ThisDay]").Rows
            lDays.Add(CDate(lRow("ThisDay")).Day.ToString)
        Next
        Return String.Join(",", lDays)
    End Function

    <Fact>
    Public Sub StoredAppointmentComesBackAndAnEditStaysOneRow()
        ' Each test works on a new database file through its own Calendar.
        Using lCalendar As Calendar = NewCalendar(NewDataBaseName())
            Dim lItem As Appointment = Store(mMonday, "Dentist")
            Assert.Equal("Dentist", lItem.Text)
            Assert.Equal(New TimeSpan(9, 30, 0), lItem.StartTime.TimeOfDay)
            lItem.Text = "Dentist, later"
            lItem.StoreData()
            ' The edit overwrote the stored row instead of adding one, and a single appointment
            ' keeps a null SeriesGUID.
            Dim lRows As DataTable = lCalendar.Appointments.ItemsOneDay(mMonday)
            Assert.Equal(1, lRows.Rows.Count)
            Assert.Equal("Dentist, later", lRows.Rows(0)("Text"))
            Assert.True(IsDBNull(lRows.Rows(0)("SeriesGUID")))
            ' A new appointment stored twice is still one row.
            Dim lNew As New Appointment
            lNew.ThisDay = mMonday.AddDays(1)
            lNew.StoreData()
            lNew.StoreData()
            Assert.Equal(1, lCalendar.Appointments.ItemsOneDay(mMonday.AddDays(1)).Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub DeletingASingleAppointmentAsksNothing()
        Using lCalendar As Calendar = NewCalendar(NewDataBaseName())
            Dim lItem As Appointment = Store(mMonday, "Single")
            Dim lAsked As Boolean = False
            ' If frmDelSeries opened, the handler would record it and cancel the dialog.
            Dim lAnswer As EventHandler = Answer("frmDelSeries", Sub(f)
                                                                     lAsked = True
                                                                     f.DialogResult = DialogResult.Cancel
                                                                 End Sub)
            Assert.True(lCalendar.Appointments.DeleteItem(lItem))
            ' Removing the handler stops it from answering a dialog in a later test.
            RemoveHandler Application.Idle, lAnswer
            Assert.False(lAsked)
            Assert.Equal(0, lCalendar.Appointments.ItemsOneDay(mMonday).Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub MondayToFridaySkipsTheWeekendUpToTheNumber()
        Using lCalendar As Calendar = NewCalendar(NewDataBaseName())
            ' The base falls on Friday the 18th. MoFr with a limit of 3 adds 21, 22 and 23,
            ' skipping the weekend of 19 and 20, and stops well before the last day, 13 January.
            Dim lMessage As String = AddSeries(Store(mMonday.AddDays(4), "Stand-up"), Appointment.e_AppointmentType.eAT_MoFr, 1, mMonday.AddDays(30), 3)
            Assert.Equal("18,21,22,23", Days())
            Assert.Equal("Series", lMessage)
        End Using
    End Sub

    <Fact>
    Public Sub YearlySeriesStepsByYears()
        Using lCalendar As Calendar = NewCalendar(NewDataBaseName())
            ' From 14 December 2026 up to 1 January 2029, the entries in 2027 and 2028 fit and
            ' 2029's is past the last day, so three years appear despite a limit of 10.
            AddSeries(Store(mMonday, "Birthday"), Appointment.e_AppointmentType.eAT_Yearly, 1, New Date(2029, 1, 1), 10)
            Dim lYears As New List(Of Integer)
            For Each lRow As DataRow In DBHelper.DataTableSelEdit("SELECT * FROM [Items] ORDER BY [ThisDay]").Rows
                lYears.Add(CDate(lRow("ThisDay")).Year)
            Next
            Assert.Equal({2026, 2027, 2028}, lYears)
        End Using
    End Sub

    <Fact>
    Public Sub FailedSeriesLeavesNothingBehind()
        Using lCalendar As Calendar = NewCalendar(NewDataBaseName())
            Dim lBase As Appointment = Store(mMonday, "Far")
            ' The third step passes the last representable date, after two rows were added.
            lCalendar.Appointments.ItemTable()
            ' 1,000,000 days is about 2738 years, so the steps reach about 4764 and 7502, and the
            ' third passes 9999.
            Assert.ThrowsAny(Of Exception)(Sub() lCalendar.Appointments.AddSeries(lBase.RowID, Appointment.e_AppointmentType.eAT_Daily, 1000000, Date.MaxValue, 10))
            ' Only the base day remains, so both rows added before the throw were removed.
            Assert.Equal("14", Days())
            Assert.Equal(Guid.Empty, lCalendar.Appointments.ItemByGuid(lBase.ItemGUID).SeriesGUID)
            ' The single type makes no series, and the base row stays single.
            lCalendar.Appointments.AddSeries(lBase.RowID, Appointment.e_AppointmentType.eAT_Single, 1, Date.MaxValue, 10)
            Assert.Equal(Guid.Empty, lCalendar.Appointments.ItemByGuid(lBase.ItemGUID).SeriesGUID)
        End Using
    End Sub

    ''' <summary>
    ''' A daily series of five days, Monday to Friday; the Wednesday entry is deleted.
    ''' </summary>
    <Theory>
    <InlineData("optThisEntry", True, "14,15,17,18")>
    <InlineData("optEarlierEntries", True, "17,18")>
    <InlineData("optLaterEntries", True, "14,15")>
    <InlineData("optWholeSeries", True, "")>
    <InlineData("Cancel", False, "14,15,16,17,18")>
    Public Sub SeriesDeleteRemovesTheChosenEntries(ByVal pChoice As String, ByVal pDeleted As Boolean, ByVal pLeft As String)
        Using lCalendar As Calendar = NewCalendar(NewDataBaseName())
            Dim lBase As Appointment = Store(mMonday, "Course")
            AddSeries(lBase, Appointment.e_AppointmentType.eAT_Daily, 1, mMonday.AddDays(4), 10)
            Dim lWednesday As New Appointment
            ' The Wednesday entry is read from the database so that it carries its SeriesGUID.
            lWednesday.FromDataRow(lCalendar.Appointments.ItemsOneDay(mMonday.AddDays(2)).Rows(0))
            Answer("frmDelSeries", Sub(f)
                                       If pChoice = "Cancel" Then
                                           f.DialogResult = DialogResult.Cancel
                                       Else
                                           ' Controls is indexed by control Name, so each
                                           ' InlineData choice must match a radio button's name in
                                           ' frmDelSeries.
                                           DirectCast(f.Controls(pChoice), RadioButton).Checked = True
                                           f.DialogResult = DialogResult.OK
                                       End If
                                   End Sub)
            ' The daily series from Monday the 14th up to Friday the 18th holds five rows.
            ' Deleting Wednesday the 16th with earlier entries leaves 17 and 18, with later
            ' entries leaves 14 and 15, and with Cancel makes DeleteItem return False and keeps
            ' all five.
            Assert.Equal(pDeleted, lCalendar.Appointments.DeleteItem(lWednesday))
            Assert.Equal(pLeft, Days())
        End Using
    End Sub

End Class
