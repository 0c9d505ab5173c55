''' <summary>
''' Shows one week as seven day panels, with a label of week number and year and two buttons that
''' step a week forward or back. Setting ActDay maps any date to the first day of its week (from
''' Helper.WeekISO and Helper.FirstMondayOfWeek), writes the label and gives DayView1 to DayView7
''' consecutive dates. The format and colour properties store their value, and those that touch days
''' also push it to all seven panels. Init must succeed before ShutDown does anything, because
''' ShutDown returns at once while InitDone is false.
''' </summary>
Public Class WeekView
    Implements iLocalisation

#Region "Private Constants"
    ''' <summary>
    ''' Prefixed to an exception's Source on rethrow, giving for example ".WeekView.Init." followed
    ''' by the original source.
    ''' </summary>
    Private Const mClassName As String = ".WeekView."
#End Region

#Region "Private Attributes"
    Private mFormatDayPart As String = "D"
    ''' <summary>
    ''' Backslashes make the following characters literal, so week 5 formats as "05 .KW, ", and the
    ''' year part "0000" appends four digits, as in "05 .KW, 2030".
    ''' </summary>
    Private mFormatWeekPart As String = "00 \.\K\W\,\ "
    Private mFormatYearPart As String = "0000"
    Private mColorWeekday As Color = Color.Black
    Private mColorSaturday As Color = Color.Gray
    Private mColorSunday As Color = Color.Red
    ''' <summary>
    ''' Once ActDay has been set, this holds the week's first day, not the date that was passed in.
    ''' </summary>
    Private mActDay As Date
    ''' <summary>
    ''' Becomes True only after all seven panel Init calls have returned without an exception.
    ''' </summary>
    Private mInitDone As Boolean
#End Region

#Region "Constructor/Destructor"
#End Region

#Region "Property Initialization"
    'Not Visible Properties

    Public ReadOnly Property InitDone() As Boolean
        Get
            Return mInitDone
        End Get
    End Property

#End Region

#Region "Public Subs"

    Public Sub UpdateDisplay()
        ' Re-runs the ActDay setter with the stored first day, so the label is rebuilt with the
        ' current week and year format strings.
        ActDay = mActDay
    End Sub

#End Region

#Region "Public Properties"

    Public Property ActDay() As Date
        Get
            Return mActDay
        End Get
        Set(ByVal Value As Date)
            Dim lWeek As Integer = Helper.WeekISO(Value)
            Dim lYear As Integer = Value.Year
            ' ISO week 1 can start in late December, so those days belong to the next year's week
            ' 1 and the year must move forward; early-January days of the last week move back.
            If lWeek = 1 AndAlso Value.Month = 12 Then lYear += 1
            ' The test is ">= 52" so that it covers weeks 52 and 53 alike.
            If lWeek >= 52 AndAlso Value.Month = 1 Then lYear -= 1
            ' Uses the corrected year, so a late-December date in week 1 gets its Monday from week
            ' 1 of the following year, not the current one.
            Dim lFirstDayOfWeek As Date = Helper.FirstMondayOfWeek(lYear, lWeek)
            lblWeek.Text = Format(lWeek, Me.FormatWeekPart) + _
                Format(lYear, Me.FormatYearPart)
            ' DayView1 gets the first day and each later panel one day more, up to DayView7 at six
            ' days on.
            DayView1.ActDate = lFirstDayOfWeek
            DayView2.ActDate = DateAdd(DateInterval.Day, 1, lFirstDayOfWeek)
            DayView3.ActDate = DateAdd(DateInterval.Day, 2, lFirstDayOfWeek)
            DayView4.ActDate = DateAdd(DateInterval.Day, 3, lFirstDayOfWeek)
            DayView5.ActDate = DateAdd(DateInterval.Day, 4, lFirstDayOfWeek)
            DayView6.ActDate = DateAdd(DateInterval.Day, 5, lFirstDayOfWeek)
            DayView7.ActDate = DateAdd(DateInterval.Day, 6, lFirstDayOfWeek)
            DayView1.Focus()
            ' The first day is stored, not Value, so the week buttons always step from the start
            ' of the week.
            mActDay = lFirstDayOfWeek
        End Set
    End Property
    Public Property FormatDayPart() As String
        Get
            Return mFormatDayPart
        End Get
        Set(ByVal Value As String)
            mFormatDayPart = Value
            DayView1.FormatDayPart = Value
            DayView2.FormatDayPart = Value
            DayView3.FormatDayPart = Value
            DayView4.FormatDayPart = Value
            DayView5.FormatDayPart = Value
            DayView6.FormatDayPart = Value
            DayView7.FormatDayPart = Value
        End Set
    End Property
    Public Property FormatWeekPart() As String
        Get
            Return mFormatWeekPart
        End Get
        Set(ByVal Value As String)
            ' Changing this does not refresh the label; the new format shows only after ActDay is
            ' set again, for example through UpdateDisplay.
            mFormatWeekPart = Value
        End Set
    End Property
    Public Property FormatYearPart() As String
        Get
            Return mFormatYearPart
        End Get
        Set(ByVal Value As String)
            mFormatYearPart = Value
        End Set
    End Property
    Public Property ColorWeekday() As Color
        Get
            Return mColorWeekday
        End Get
        Set(ByVal Value As Color)
            mColorWeekday = Value
            DayView1.ColorWeekday = Value
            DayView2.ColorWeekday = Value
            DayView3.ColorWeekday = Value
            DayView4.ColorWeekday = Value
            DayView5.ColorWeekday = Value
            DayView6.ColorWeekday = Value
            DayView7.ColorWeekday = Value
        End Set
    End Property
    Public Property ColorSaturday() As Color
        Get
            Return mColorSaturday
        End Get
        Set(ByVal Value As Color)
            mColorSaturday = Value
            DayView1.ColorSaturday = Value
            DayView2.ColorSaturday = Value
            DayView3.ColorSaturday = Value
            DayView4.ColorSaturday = Value
            DayView5.ColorSaturday = Value
            DayView6.ColorSaturday = Value
            DayView7.ColorSaturday = Value
        End Set
    End Property
    Public Property ColorSunday() As Color
        Get
            Return mColorSunday
        End Get
        Set(ByVal Value As Color)
            mColorSunday = Value
            DayView1.ColorSunday = Value
            DayView2.ColorSunday = Value
            DayView3.ColorSunday = Value
            DayView4.ColorSunday = Value
            DayView5.ColorSunday = Value
            DayView6.ColorSunday = Value
            DayView7.ColorSunday = Value
        End Set
    End Property

#End Region

#Region "Public Functions"

    Public Sub ChangeLanguage() Implements iLocalisation.ChangeLanguage
    End Sub

    Public Sub Init()
        Try
            ' Each panel gets the same "W" argument, and a failure in any panel leaves mInitDone
            ' False.
            DayView1.Init("W")
            DayView2.Init("W")
            DayView3.Init("W")
            DayView4.Init("W")
            DayView5.Init("W")
            DayView6.Init("W")
            DayView7.Init("W")
            mInitDone = True
        Catch lException As Exception
            ' Adds the class and method name in front of the existing Source before rethrowing.
            lException.Source = mClassName + "Init." + lException.Source
            Throw lException
        End Try
    End Sub

    Public Sub ShutDown()
        Try
            ' Does nothing if Init never completed, so panels are shut down only after they were
            ' all initialised.
            If Not Me.InitDone Then Exit Sub
            DayView1.ShutDown()
            DayView2.ShutDown()
            DayView3.ShutDown()
            DayView4.ShutDown()
            DayView5.ShutDown()
            DayView6.ShutDown()
            DayView7.ShutDown()
        Catch lException As Exception
            lException.Source = mClassName + "ShutDown." + lException.Source
            Throw lException
        End Try
    End Sub

#End Region

#Region "Private Functions"
#End Region

#Region "Private subs"
#End Region

#Region "Private Events"

    Private Sub btIncWeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btIncWeek.Click
        ' Adding 7 days to the stored first day and passing it through the setter again also
        ' handles the year boundary, for example moving from week 52 to week 1 of the next year.
        Me.ActDay = DateAdd(DateInterval.Day, 7, mActDay)
    End Sub

    Private Sub btDecWeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDecWeek.Click
        Me.ActDay = DateAdd(DateInterval.Day, -7, mActDay)
    End Sub
#End Region

End Class
