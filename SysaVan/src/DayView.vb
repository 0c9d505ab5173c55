Option Explicit On
''' <summary>
''' One day of the week view: its header and a grid of the day's appointments.
''' </summary>
Public Class DayView
    Implements iLocalisation

#Region "Private Attributes"
    Private mActDate As Date
    Private mAllowChanges As Boolean = True
    Private mColorWeekday As Color = Color.Black
    Private mColorSaturday As Color = Color.Gray
    Private mColorSunday As Color = Color.Red
    Private mFormatDayPart As String = "D"
    Private mFormatWeekPart As String = "\,## \.\K\W"
    Private mShowWeek As Boolean
    Private mStoreSettings As Boolean
    Private mInitDone As Boolean
    Private mLoading As Boolean
    Private mGridSettings As GridSettings
#End Region

#Region "Public Properties"

    ''' <summary>
    ''' The day shown; its appointments are read only once Init is done.
    ''' </summary>
    Public Property ActDate() As Date
        Get
            Return mActDate
        End Get
        Set(ByVal Value As Date)
            mActDate = Value.Date
            ShowHeader()
            If mInitDone Then LoadItems()
        End Set
    End Property

    Public Property AllowChanges() As Boolean
        Get
            Return mAllowChanges
        End Get
        Set(ByVal Value As Boolean)
            mAllowChanges = Value
            dgvItems.ReadOnly = Not Value
            dgvItems.AllowUserToAddRows = Value
        End Set
    End Property

    Public Property ColorWeekday() As Color
        Get
            Return mColorWeekday
        End Get
        Set(ByVal Value As Color)
            mColorWeekday = Value
            ShowHeader()
        End Set
    End Property

    Public Property ColorSaturday() As Color
        Get
            Return mColorSaturday
        End Get
        Set(ByVal Value As Color)
            mColorSaturday = Value
            ShowHeader()
        End Set
    End Property

    Public Property ColorSunday() As Color
        Get
            Return mColorSunday
        End Get
        Set(ByVal Value As Color)
            mColorSunday = Value
            ShowHeader()
        End Set
    End Property

    Public Property FormatDayPart() As String
        Get
            Return mFormatDayPart
        End Get
        Set(ByVal Value As String)
            mFormatDayPart = Value
            ShowHeader()
        End Set
    End Property

    Public Property FormatWeekPart() As String
        Get
            Return mFormatWeekPart
        End Get
        Set(ByVal Value As String)
            mFormatWeekPart = Value
            ShowHeader()
        End Set
    End Property

    Public Property ShowWeek() As Boolean
        Get
            Return mShowWeek
        End Get
        Set(ByVal Value As Boolean)
            mShowWeek = Value
            ShowHeader()
        End Set
    End Property

    ''' <summary>
    ''' Keeps the grid's column layout with GridSettings: restored in Init, saved in ShutDown.
    ''' </summary>
    Public Property StoreSettings() As Boolean
        Get
            Return mStoreSettings
        End Get
        Set(ByVal Value As Boolean)
            mStoreSettings = Value
        End Set
    End Property

#End Region

#Region "Public Functions"

    Public Sub Init(ByVal pMode As String)
        For Each lGroup As DataRow In gCalendar.Groups.Rows
            colGroup.Items.Add(lGroup("Text").ToString)
        Next
        ChangeLanguage()
        If mStoreSettings Then mGridSettings = New GridSettings(dgvItems, Me.Name)
        mInitDone = True
        LoadItems()
    End Sub

    Public Sub ShutDown()
        If mGridSettings Is Nothing Then Exit Sub
        mGridSettings.Save()
        mGridSettings.Dispose()
        mGridSettings = Nothing
    End Sub

    Public Sub ChangeLanguage() Implements iLocalisation.ChangeLanguage
        colStart.HeaderText = gCalendar.Localisation.Text(310)
        colEnd.HeaderText = gCalendar.Localisation.Text(311)
        colText.HeaderText = gCalendar.Localisation.Text(312)
        colGroup.HeaderText = gCalendar.Localisation.Text(313)
        mnuSeries.Text = gCalendar.Localisation.Text(314)
        mnuDelete.Text = gCalendar.Localisation.Text(315)
        dgvItems.Invalidate()
        ShowHeader()
    End Sub

#End Region

#Region "Private subs"

    Private Sub ShowHeader()
        lblDay.Text = Format(mActDate, mFormatDayPart)
        If mShowWeek Then lblDay.Text &= Format(Helper.WeekISO(mActDate), mFormatWeekPart)
        Select Case mActDate.DayOfWeek
            Case DayOfWeek.Sunday : lblDay.ForeColor = mColorSunday
            Case DayOfWeek.Saturday : lblDay.ForeColor = mColorSaturday
            Case Else : lblDay.ForeColor = mColorWeekday
        End Select
    End Sub

    ''' <summary>
    ''' Fills the grid with the day's appointments in start-time order; each row's Tag is the
    ''' appointment's ItemGUID.
    ''' </summary>
    Private Sub LoadItems()
        mLoading = True
        Try
            dgvItems.Rows.Clear()
            For Each lRow As DataRow In gCalendar.Appointments.ItemsOneDay(mActDate).Rows
                Dim lItem As New Appointment
                lItem.FromDataRow(lRow)
                Dim lIndex As Integer = dgvItems.Rows.Add(lItem.StartTime, lItem.EndTime, lItem.Text, GroupText(lItem.Group))
                dgvItems.Rows(lIndex).Tag = lItem.ItemGUID
            Next
        Finally
            mLoading = False
        End Try
    End Sub

    ''' <summary>
    ''' Shows the new state in all days of the week, after a series was added or deleted.
    ''' </summary>
    Private Sub RefreshWeek()
        Dim lParent As Control = Me.Parent
        While lParent IsNot Nothing AndAlso Not TypeOf lParent Is WeekView
            lParent = lParent.Parent
        End While
        If lParent Is Nothing Then
            LoadItems()
        Else
            DirectCast(lParent, WeekView).UpdateDisplay()
        End If
    End Sub

    ''' <summary>
    ''' The grid shows a group by its text, the appointment holds its ID.
    ''' </summary>
    Private Function GroupText(ByVal pID As Integer) As String
        For Each lGroup As DataRow In gCalendar.Groups.Rows
            If CInt(lGroup("ID")) = pID Then Return lGroup("Text").ToString
        Next
        Return Nothing
    End Function

    Private Function GroupID(ByVal pText As Object) As Integer
        For Each lGroup As DataRow In gCalendar.Groups.Rows
            If Equals(lGroup("Text"), pText) Then Return CInt(lGroup("ID"))
        Next
        Return gCalendar.DefaultGroup
    End Function

    Private Function StoredItem(ByVal pRow As DataGridViewRow) As Appointment
        If pRow.Tag Is Nothing Then Return Nothing
        Return gCalendar.Appointments.ItemByGuid(DirectCast(pRow.Tag, Guid))
    End Function

#End Region

#Region "Private Events"

    ''' <summary>
    ''' Stores a row as soon as one of its cells changes: a stored one under its ItemGUID, a new
    ''' one as a new appointment on ActDate, in the default group unless one is chosen. Mono reads
    ''' the cells of the grid's new row as empty until their edit has ended, so that row is stored
    ''' after that.
    ''' </summary>
    Private Sub dgvItems_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvItems.CellValueChanged
        If mLoading OrElse e.RowIndex < 0 Then Exit Sub
        If dgvItems.Rows(e.RowIndex).IsNewRow Then
            BeginInvoke(New Action(Of DataGridViewCellEventArgs)(AddressOf StoreRow), e)
        Else
            StoreRow(e)
        End If
    End Sub

    Private Sub StoreRow(ByVal e As DataGridViewCellEventArgs)
        Try
            Dim lRow As DataGridViewRow = dgvItems.Rows(e.RowIndex)
            If lRow.Tag Is Nothing AndAlso String.IsNullOrEmpty(CStr(lRow.Cells(e.ColumnIndex).Value & "")) Then Exit Sub
            Dim lItem As Appointment = StoredItem(lRow)
            If lItem Is Nothing Then
                lItem = New Appointment
                lItem.ThisDay = mActDate
            End If
            If lRow.Cells(colStart.Index).Value IsNot Nothing Then lItem.StartTime = CDate(lRow.Cells(colStart.Index).Value)
            If lRow.Cells(colEnd.Index).Value IsNot Nothing Then lItem.EndTime = CDate(lRow.Cells(colEnd.Index).Value)
            lItem.Text = CStr(lRow.Cells(colText.Index).Value & "")
            lItem.Group = GroupID(lRow.Cells(colGroup.Index).Value)
            lItem.StoreData()
            mLoading = True
            lRow.Cells(colGroup.Index).Value = GroupText(lItem.Group)
            lRow.Tag = lItem.ItemGUID
            mLoading = False
        Catch ex As Exception
            Helper.ShowErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The Delete key and the menu delete the current row through Appointments.DeleteItem; the
    ''' row stays when that returns False. A series delete may remove other days' entries too, so
    ''' the whole week is shown anew.
    ''' </summary>
    Private Sub dgvItems_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dgvItems.KeyDown
        If e.KeyCode <> Keys.Delete OrElse dgvItems.IsCurrentCellInEditMode Then Exit Sub
        e.Handled = True
        DeleteCurrentRow()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        DeleteCurrentRow()
    End Sub

    Private Sub DeleteCurrentRow()
        If Not mAllowChanges OrElse dgvItems.CurrentRow Is Nothing Then Exit Sub
        Try
            Dim lRow As DataGridViewRow = dgvItems.CurrentRow
            Dim lItem As Appointment = StoredItem(lRow)
            If lItem IsNot Nothing AndAlso Not gCalendar.Appointments.DeleteItem(lItem) Then Exit Sub
            If lItem IsNot Nothing AndAlso lItem.SeriesGUID <> Guid.Empty Then
                RefreshWeek()
            ElseIf Not lRow.IsNewRow Then
                ' Removing the row ends its edit: what that commits is not stored again.
                mLoading = True
                dgvItems.Rows.Remove(lRow)
                mLoading = False
            End If
        Catch ex As Exception
            Helper.ShowErr(ex)
        End Try
    End Sub

    Private Sub dgvItems_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles dgvItems.DataError
        e.Cancel = True
    End Sub

    Private Sub mnuItem_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuItem.Opening
        e.Cancel = Not mAllowChanges OrElse dgvItems.CurrentRow Is Nothing OrElse dgvItems.CurrentRow.Tag Is Nothing
    End Sub

    ''' <summary>
    ''' Repeats the current stored row as a series with the arguments that frmSeries asks for.
    ''' </summary>
    Private Sub mnuSeries_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSeries.Click
        Try
            Dim lItem As Appointment = StoredItem(dgvItems.CurrentRow)
            If lItem Is Nothing Then Exit Sub
            Using lForm As New frmSeries
                lForm.dtpUpto.Value = mActDate.AddMonths(3)
                If lForm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                gCalendar.Appointments.ItemTable()
                gCalendar.Appointments.AddSeries(lItem.RowID, lForm.SeriesType, CInt(lForm.nudInterval.Value), lForm.dtpUpto.Value.Date, CInt(lForm.nudNumber.Value))
            End Using
            RefreshWeek()
        Catch ex As Exception
            Helper.ShowErr(ex)
        End Try
    End Sub

#End Region

End Class
