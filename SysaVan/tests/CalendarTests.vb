Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' The start of the calendar, its main window as a hosting program uses it, and the menu.
''' </summary>
Public Class CalendarTests

    ''' <summary>
    ''' The program itself, started with an empty registry under LANG=de_DE.UTF-8, creates its
    ''' database with the German groups of text 200.
    ''' </summary>
    <Fact>
    Public Sub FirstStartCreatesTheDatabaseInTheLanguageOfLang()
        ' A new temporary folder as HOME gives the started program a home with nothing from
        ' earlier runs, so it has to create its database itself.
        Dim lHome As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString)
        ' The program is run through mono. Its full path is quoted so that a base directory
        ' containing spaces stays one argument.
        Dim lStart As New Diagnostics.ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SysaVan.exe") & """")
        ' UseShellExecute has to be False, or the EnvironmentVariables set below would not reach
        ' the child process.
        lStart.UseShellExecute = False
        lStart.EnvironmentVariables("HOME") = lHome
        lStart.EnvironmentVariables("LANG") = "de_DE.UTF-8"
        Dim lGroups As String = ""
        Using lProgram As Diagnostics.Process = Diagnostics.Process.Start(lStart)
            Dim lFile As String = Path.Combine(lHome, "Dorrelin", "Calendar", "Privat.CL3")
            ' The loop polls up to 60 times at 500 ms, which gives the program about thirty
            ' seconds. If it runs out, lGroups stays empty and the assertion fails.
            For lTry As Integer = 1 To 60
                Threading.Thread.Sleep(500)
                ' Opening or reading fails while the file is missing or half written. The empty
                ' Catch turns that into another try, and Finally closes the connection on every
                ' pass so the next OpenConnection starts fresh.
                Try
                    DBHelper.OpenConnection(lFile)
                    lGroups = String.Join("|", DBHelper.DataTableSelEdit("SELECT [Text] FROM [Groups] ORDER BY [ID]").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
                    ' An empty result, such as a Groups table that exists but has no rows yet,
                    ' keeps the loop waiting.
                    If lGroups.Length > 0 Then Exit For
                Catch ex As Exception
                Finally
                    DBHelper.CloseConnection()
                End Try
            Next
            ' The started program is stopped whether the groups were read or the tries ran out,
            ' before Using releases the process handle.
            lProgram.Kill()
        End Using
        ' The groups are joined in ID order, so the expected text fixes both the German names and
        ' their order.
        Assert.Equal("Privat|Geschäftlich|Geburtstag|Urlaub", lGroups)
    End Sub

    <Fact>
    Public Sub StartWithoutLanguageFileReportsMissingProgramFiles()
        ' The empty Using creates and disposes a calendar once. This makes NewCalendar copy the
        ' language file to LngPath before it is moved away.
        Using NewCalendar(NewDataBaseName())
        End Using
        ' The file is moved rather than deleted so that Finally can put it back for the following
        ' tests, which share it.
        File.Move(LngPath, LngPath & ".away")
        Try
            ' StartCalendar is called instead of NewCalendar because NewCalendar would copy the
            ' language file back first.
            Dim lError As Exception = Assert.ThrowsAny(Of Exception)(Sub() StartCalendar(NewDataBaseName()))
            Assert.Equal("Program files missing. Please (re)install software!", lError.Message)
        Finally
            File.Move(LngPath & ".away", LngPath)
        End Try
    End Sub

    ''' <summary>
    ''' Both cases start from a file that exists. The first replaces its content with plain text.
    ''' The second builds a Version table that names a different database.
    ''' </summary>
    <Theory>
    <InlineData("", "The file is no calendar database.")>
    <InlineData("CREATE TABLE [Version] ([ID] INTEGER PRIMARY KEY, [DataBase] TEXT); INSERT INTO [Version] VALUES (1, 'Accounts')", "Wrong database: Accounts")>
    Public Sub OtherFilesAreRefused(ByVal pSql As String, ByVal pMessage As String)
        Dim lFile As String = NewDataBaseName()
        File.WriteAllText(lFile, "")
        If pSql.Length > 0 Then
            DBHelper.OpenConnection(lFile)
            DBHelper.NewDBCommand(pSql).ExecuteNonQuery()
            DBHelper.CloseConnection()
        Else
            File.WriteAllText(lFile, "no database")
        End If
        Dim lError As Exception = Assert.ThrowsAny(Of Exception)(Sub() NewCalendar(lFile))
        Assert.Equal(pMessage, lError.Message)
        ' The refused file must not stay registered: StartCalendar wrote this DataBase value just
        ' before, and the calendar is expected to have removed it.
        Assert.Null(Registry.CurrentUser.OpenSubKey("software\dorrelin\calendar").GetValue("DataBase"))
    End Sub

    <Fact>
    Public Sub HostShowsHidesAndShowsTheWindowAgain()
        Dim lCalendar As Calendar = NewCalendar(NewDataBaseName())
        lCalendar.ShowCalendar()
        ' Single fails if an earlier test left a second calendar window open, so every test has to
        ' dispose its calendar.
        Dim lForm As frmCalendar = Application.OpenForms.OfType(Of frmCalendar).Single
        Assert.True(lForm.Visible)
        ' Only the ISO week is compared, so the window may show any day of the current week.
        Assert.Equal(Helper.WeekISO(Today), Helper.WeekISO(lForm.WeekView1.ActDay))
        ' Closing hides the window without disposing it. The next ShowCalendar shows this same
        ' form object again.
        lForm.Close()
        Assert.False(lForm.Visible)
        lCalendar.ShowCalendar()
        Assert.True(lForm.Visible)
        ' Disposing the calendar must also dispose its form and clear gCalendar.
        lCalendar.Dispose()
        Assert.True(lForm.IsDisposed)
        Assert.Null(gCalendar)
    End Sub

    <Fact>
    Public Sub MenuShowsAboutAndChangesTheLanguage()
        Using lCalendar As Calendar = NewCalendar(NewDataBaseName())
            lCalendar.ShowCalendar()
            Using lForm As frmCalendar = Application.OpenForms.OfType(Of frmCalendar).Single
                Dim lAbout As String = Nothing
                ' The handler is registered before the click so that it is waiting when the About
                ' form shows. It reads both labels and closes the form.
                Answer("frmAbout", Sub(f)
                                       lAbout = f.Controls("lblCopy").Text & "|" & f.Controls("Copyright").Text
                                       f.Close()
                                   End Sub)
                lForm.mnuAbout.PerformClick()
                Assert.Equal(lCalendar.Localisation.Text(6) & vbCrLf & vbCrLf & lCalendar.Modena.Watermark & "|" & lCalendar.Localisation.Text(5), lAbout)

                Answer("frmChooseLanguage", Sub(f)
                                                DirectCast(f.Controls("lstLanguages"), ListBox).SelectedItem = "Deutsch"
                                                DirectCast(f.Controls("cmdOK"), Button).PerformClick()
                                            End Sub)
                ' The language is chosen through the dialog's own list and OK button. The menu,
                ' the grid's first column header and the stored UILang then all have to be German.
                lForm.mnuLanguage.PerformClick()
                Assert.Equal("&Kalender", lForm.mnuCalendar.Text)
                Assert.Equal("Beginn", lForm.WeekView1.DayView1.dgvItems.Columns(0).HeaderText)
                Assert.Equal("DE", Registry.CurrentUser.OpenSubKey("software\dorrelin\calendar").GetValue("UILang"))
            End Using
        End Using
    End Sub

End Class
