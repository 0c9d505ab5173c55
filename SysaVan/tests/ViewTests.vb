Imports System.IO

''' <summary>
''' The week header, the day panels' grid and its stored layout.
''' </summary>
Public Class ViewTests

    ''' <summary>
    ''' The header shows the two-digit ISO week and the ISO week-year, which can differ from the
    ''' calendar year near New Year. In the second case an early-January Friday still belongs to the
    ''' previous year's last week. In the third a late-December Tuesday already belongs to week 01.
    ''' DayView1 must hold that week's Monday, and DayView7 the Sunday six days later.
    ''' </summary>
    <Theory>
    <InlineData("2026-12-15", "51 .KW, 2026", "2026-12-14")>
    <InlineData("2027-01-01", "53 .KW, 2026", "2026-12-28")>
    <InlineData("2024-12-31", "01 .KW, 2025", "2024-12-30")>
    Public Sub WeekHeaderShowsTheIsoWeekAndItsYear(ByVal pDay As String, ByVal pHeader As String, ByVal pMonday As String)
        Using lView As New WeekView
            lView.ActDay = Date.Parse(pDay)
            Assert.Equal(pHeader, lView.lblWeek.Text)
            Assert.Equal(Date.Parse(pMonday), lView.DayView1.ActDate)
            Assert.Equal(Date.Parse(pMonday).AddDays(6), lView.DayView7.ActDate)
        End Using
    End Sub

    <Fact>
    Public Sub ArrowsMoveOneWeekEachWay()
        Using lView As New WeekView
            ' One step forward crosses into week 01 of the next year, and two steps back land in
            ' week 52. ActDay then holds the Monday of that week, not the weekday it started on.
            lView.ActDay = #12/31/2026#
            lView.btIncWeek.PerformClick()
            Assert.Equal("01 .KW, 2027", lView.lblWeek.Text)
            lView.btDecWeek.PerformClick()
            lView.btDecWeek.PerformClick()
            Assert.Equal("52 .KW, 2026", lView.lblWeek.Text)
            Assert.Equal(#12/21/2026#, lView.ActDay)
        End Using
    End Sub

    <Fact>
    Public Sub DayHeaderShowsWeekAndWeekendColours()
        Using lDay As New DayView
            ' A fixed format keeps the label independent of culture. ShowWeek appends a comma and
            ' the week.
            lDay.FormatDayPart = "yyyy-MM-dd"
            lDay.ShowWeek = True
            ' A Sunday and then a Saturday check each weekend colour.
            lDay.ActDate = #12/20/2026#
            Assert.Equal("2026-12-20,51 .KW", lDay.lblDay.Text)
            Assert.Equal(lDay.ColorSunday, lDay.lblDay.ForeColor)
            lDay.ActDate = #12/19/2026#
            Assert.Equal(lDay.ColorSaturday, lDay.lblDay.ForeColor)
        End Using
    End Sub

    ''' <summary>
    ''' Two rows typed into Monday's grid, the later one first, show in start-time order and are
    ''' there again after a restart.
    ''' </summary>
    <Fact>
    Public Sub GridRowsAreStoredAndShowInStartTimeOrder()
        Dim lFile As String = NewDataBaseName()
        ' Both starts use the same file. The first start types the rows; the second only reads
        ' them back from the stored database.
        For lStart As Integer = 1 To 2
            Using lCalendar As Calendar = NewCalendar(lFile)
                lCalendar.ShowCalendar()
                Dim lView As WeekView = Application.OpenForms.OfType(Of frmCalendar).Single.WeekView1
                lView.ActDay = #12/14/2026#
                Dim lGrid As DataGridView = lView.DayView1.dgvItems
                If lStart = 1 Then
                    ' The later entry is added first, so the order checked below proves sorting
                    ' rather than insertion order.
                    For Each lEntry As String() In {New String() {"14:00", "Late"}, New String() {"09:00", "Early"}}
                        ' Rows.Add returns the index of the new row.
                        Dim lRow As DataGridViewRow = lGrid.Rows(lGrid.Rows.Add())
                        lRow.Cells(0).Value = CDate(lEntry(0))
                        lRow.Cells(2).Value = lEntry(1)
                    Next
                    ' Before the refresh, row 0 still holds "Late", so this edit goes to that
                    ' entry.
                    lGrid.Rows(0).Cells(2).Value = "Late, edited"
                    ' The refresh reloads the grid in start-time order, which moves "Early" to row
                    ' 0.
                    lView.UpdateDisplay()
                End If
                Assert.Equal(2, lCalendar.Appointments.ItemsOneDay(#12/14/2026#).Rows.Count)
                Assert.Equal("Early", lGrid.Rows(0).Cells(2).Value)
                Assert.Equal("Late, edited", lGrid.Rows(1).Cells(2).Value)
                ' Column 3 holds the group, which gets "Private" although the test never sets it.
                Assert.Equal("Private", lGrid.Rows(1).Cells(3).Value)
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Under Mono a cell of the grid's new row reads empty until its edit has ended, and removing
    ''' a row ends the edit that a click on its cell started.
    ''' </summary>
    <Fact>
    Public Sub AnEntryOfOneCellIsStoredAndADeletedOneStaysDeleted()
        Using lCalendar As Calendar = NewCalendar(NewDataBaseName())
            lCalendar.ShowCalendar()
            Dim lDay As DayView = Application.OpenForms.OfType(Of frmCalendar).Single.WeekView1.DayView5
            Dim lGrid As DataGridView = lDay.dgvItems
            ' Row 0 of an empty day is the grid's new row.
            lGrid.CurrentCell = lGrid.Rows(0).Cells(2)
            lGrid.BeginEdit(True)
            lGrid.EditingControl.Text = "Lunch"
            lGrid.EndEdit()
            ' DoEvents runs the queued grid events so the entry is stored before the database is
            ' queried.
            Application.DoEvents()
            Assert.Equal("Lunch", lCalendar.Appointments.ItemsOneDay(lDay.ActDate).Rows(0)("Text"))
            lGrid.CurrentCell = lGrid.Rows(0).Cells(2)
            lGrid.BeginEdit(True)
            ' The edit is open when the row is removed. A count of zero shows that closing that
            ' edit did not store the entry again.
            lDay.mnuDelete.PerformClick()
            Application.DoEvents()
            Assert.Equal(0, lCalendar.Appointments.ItemsOneDay(lDay.ActDate).Rows.Count)
        End Using
    End Sub

    ''' <summary>
    ''' Widths only: Mono's DataGridView does not reorder its columns reliably by DisplayIndex.
    ''' </summary>
    <Fact>
    Public Sub GridSettingsGiveANewGridTheStoredWidths()
        Using lCalendar As Calendar = NewCalendar(NewDataBaseName())
            Dim lGrids(1) As DataGridView
            For i As Integer = 0 To 1
                lGrids(i) = New DataGridView
                lGrids(i).Columns.Add("colA", "A")
                lGrids(i).Columns.Add("colB", "B")
            Next
            lGrids(0).Columns(0).Width = 70
            lGrids(0).Columns(1).Width = 130
            ' The widths are saved under the name "Day".
            Using lSettings As New GridSettings(lGrids(0), "Day")
                lSettings.Save()
            End Using
            ' Constructing a second GridSettings with the same name is enough to give its grid the
            ' stored widths. No further call is made.
            Using lSettings As New GridSettings(lGrids(1), "Day")
            End Using
            Assert.Equal(70, lGrids(1).Columns(0).Width)
            Assert.Equal(130, lGrids(1).Columns(1).Width)
        End Using
    End Sub

End Class
