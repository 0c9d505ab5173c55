Imports System.Reflection
Imports System.Security.Permissions
Imports SysaVan.Helper
Imports Modena
Imports Microsoft.Win32
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Globalization

Public Class Calendar
    Implements IDisposable


    ''' <summary>
    ''' Writes the chosen UI language to the registry before InitRTM runs, so InitRTM finds a
    ''' non-empty UILang value and skips its first-run branch. gCalendar is set before
    ''' initialisation so it already points to this instance while InitRTM runs. Passing True means
    ''' a stored database path whose file is missing gets a new empty database.
    ''' </summary>
    Public Sub New(ByVal pLanguageID As String, ByVal pModena As msRecord)
        Me.mModena = pModena
        ' Key anlegen 
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(mRegKeyBase)
        key.SetValue("UILang", pLanguageID)
        key.Close()
        gCalendar = Me
        InitRTM(True)
    End Sub

    ''' <summary>
    ''' Leaves the registry language untouched and passes False, so the first command-line argument,
    ''' if present, replaces the database path read from the registry for this session only.
    ''' </summary>
    Public Sub New()
        gCalendar = Me
        InitRTM(False)
    End Sub

    ''' <summary>
    ''' Year and date bounds for appointments, from 1 January 1980 to 31 December 2100 inclusive.
    ''' </summary>
    Public Const cMINYEAR As Integer = 1980
    Public Const cMAXYEAR As Integer = 2100
    Public Const cMINDATE As Date = #1/1/1980#    'Januar 1980 als ersten möglichen Termin 
    Public Const cMAXDATE As Date = #12/31/2100# 'Jahr 2100 als letztes mögliches Datum


    ''' <summary>
    ''' Full path of the SQLite calendar file. It is set from the registry, the command line or the
    ''' file dialog, and must be non-empty and point to a valid file before DBHelper.OpenConnection
    ''' is called in InitRTM.
    ''' </summary>
    Private mDataBaseName As String = ""
    Private mLocalisation As Localisation = Nothing
    Private Const mClassName As String = ".Calendar."
    Private Const mRegKeyBase As String = "software\dorrelin\calendar"
    Private mAppointments As Appointments
    Private mGroups As Groups
    Private mFrmCalendar As frmCalendar
    Private mBolShuttingDown As Boolean
    Private mTableGroups As DataTable
    ''' <summary>
    ''' Stays 0 until ReadGroups finds at least one row. ReadGroups only overwrites it when rows
    ''' exist, so an empty Groups table keeps whatever value it had before.
    ''' </summary>
    Private mDefaultGroup As Integer = 0
    Private mModena As msRecord
    ''' <summary>
    ''' When True, Dispose does not close the attached frmCalendar.
    ''' </summary>
    Private mIsApp As Boolean = False
    Public Event Restart()

    Public Property IsApp() As Boolean
        Get
            Return mIsApp
        End Get
        Set(ByVal value As Boolean)
            mIsApp = value
        End Set
    End Property


    Public Property ShuttingDown() As Boolean
        Get
            Return mBolShuttingDown
        End Get
        Private Set(ByVal value As Boolean)
            mBolShuttingDown = True
        End Set
    End Property

    ''' <summary>
    ''' The flag is raised before Close, so it already reads True while the form is closing.
    ''' </summary>
    Public Sub ShutDown()
        ShuttingDown = True
        If Not mFrmCalendar Is Nothing Then
            mFrmCalendar.Close()
        End If
    End Sub

    Public Sub AttachFrmCalendar(ByVal f As frmCalendar)
        mFrmCalendar = f
    End Sub

    ''' <summary>
    ''' Creates the form on first use. Later calls reuse it, restoring it from minimized before
    ''' bringing it to the front. Exceptions are rethrown with the class and method name put before
    ''' their Source.
    ''' </summary>
    Public Sub ShowCalendar()
        Try
            If mFrmCalendar Is Nothing Then
                mFrmCalendar = New frmCalendar
                mFrmCalendar.Show()
            Else
                If mFrmCalendar.WindowState = FormWindowState.Minimized Then
                    mFrmCalendar.WindowState = FormWindowState.Normal
                End If
                mFrmCalendar.Show()
                mFrmCalendar.BringToFront()
                mFrmCalendar.Focus()
            End If
        Catch ex As Exception
            ex.Source = mClassName & "ShowCalendar." & ex.Source
            Throw ex
        End Try
    End Sub

    Public ReadOnly Property Modena() As msRecord
        Get
            Return mModena
        End Get
    End Property

    ''' <summary>
    ''' Created lazily on first access. Dispose only disposes it if it was ever created.
    ''' </summary>
    Public ReadOnly Property Appointments() As Appointments
        Get
            If mAppointments Is Nothing Then mAppointments = New Appointments
            Return mAppointments
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing until ReadGroups has run, which InitRTM does only after the database passes
    ''' the Version check.
    ''' </summary>
    Public ReadOnly Property Groups() As DataTable
        Get
            Return mTableGroups
        End Get
    End Property

    Public ReadOnly Property DefaultGroup() As Integer
        Get
            'Return 0, wenn keine Gruppen vorhanden
            Return mDefaultGroup
        End Get
    End Property

    ''' <summary>
    ''' The default group is the lowest ID, because the query orders by ID and row 0 is taken. For
    ''' example, rows with IDs 3, 1 and 7 give a default of 1.
    ''' </summary>
    Public Sub ReadGroups()
        mTableGroups = DBHelper.DataTableSelEdit("SELECT * FROM [Groups] ORDER BY [ID]")
        If mTableGroups.Rows.Count > 0 Then
            mDefaultGroup = CInt(mTableGroups.Rows(0)("ID"))
        End If
    End Sub


    Public ReadOnly Property Localisation() As Localisation
        Get
            Return mLocalisation
        End Get
    End Property


    Public Property DataBaseName() As String
        Get
            Return mDataBaseName
        End Get
        Set(ByVal Value As String)
            mDataBaseName = Value
        End Set
    End Property

    Private mCommonAppData As String

    ''' <summary>
    ''' Startup sequence: load the language file, set the language (plus a default database on first
    ''' run), load the licence, pick the database path, make sure it exists, open it, then check its
    ''' Version row and read the groups. On a failed open or check, the stored DataBase registry
    ''' value is deleted before rethrowing.
    ''' </summary>
    Private Sub InitRTM(ByVal pAutoCreateDB As Boolean)
        Try
            mCommonAppData = ProperPath(Application.StartupPath) & "Data\"

            'Programs\Calendar.LNG lesen
            Try
                ' Any failure to load the language file is replaced by a fixed English message,
                ' and the original exception is dropped.
                mLocalisation = New Localisation(mCommonAppData & "Calendar.LNG")
            Catch ex As Exception
                Throw New Exception("Program files missing. Please (re)install software!")
            End Try

            Dim lRegKey As RegistryKey = Registry.CurrentUser.CreateSubKey(mRegKeyBase)
            Dim lLangID As String = lRegKey.GetValue("UILang", "").ToString
            ' A non-empty UILang means an earlier run already chose a language. An empty one
            ' starts the first-run path, which also sets up a default database.
            If lLangID.Length > 0 Then
                mLocalisation.Language = lLangID
            Else
                'Spracheinstellung noch nicht vorhanden oder nicht gefunden 
                Select Case CultureInfo.CurrentCulture.TwoLetterISOLanguageName.ToLower
                    Case "en" : ChangeLanguage("EN")
                    Case "de" : ChangeLanguage("DE")
                    ' For cultures other than English or German, the language dialog is shown.
                    ' During construction mFrmCalendar is still Nothing, so no controls are
                    ' relabelled.
                    Case Else : ChangeLanguage()
                End Select
                'Datenbankordner übergeben und anlegen
                mDataBaseName = DefaultFolder() & "\" & "Privat.CL3"
                lRegKey.SetValue("DataBase", mDataBaseName)
                If Not File.Exists(mDataBaseName) Then Me.CreateDataBase()
            End If

            Dim strLicensePath As String = Application.StartupPath
            ' Only runs when no msRecord was passed in. A default record is built first. Then
            ' Data\, the startup folder and DefaultFolder are searched in that order, and the
            ' first licence file found replaces it. Any exception here shows a message box and
            ' ends the process.
            If mModena Is Nothing Then
                mModena = New msRecord(strLicensePath)
                Try
                    'Standard Pfad in Data 
                    strLicensePath = Application.StartupPath & "\Data\Dorrelin.LIC"
                    If Not File.Exists(strLicensePath) Then
                        strLicensePath = Application.StartupPath & "\Dorrelin.LIC"
                    End If
                    If Not File.Exists(strLicensePath) Then
                        strLicensePath = DefaultFolder() & "\Dorrelin.LIC"
                    End If
                    If File.Exists(strLicensePath) Then
                        Dim fs As Stream = File.Open(strLicensePath, FileMode.Open)
                        Dim bf As New BinaryFormatter()
                        mModena = DirectCast(bf.Deserialize(fs), msRecord)
                        fs.Close()
                    End If
                Catch ex As Exception
                    'Alles beim Staten Abbrechen wenn keine Lizenz da - dann kann auch nichts gemacht werden 
                    MsgBox("Licence Error", MsgBoxStyle.Critical)
                    End
                End Try
            End If

            'Coreapp auf die aktuelle Sprache setzen 
            mLocalisation.Text(1)

            'Datenbankpfad aus der Registry holen
            mDataBaseName = lRegKey.GetValue("DataBase", "").ToString
            lRegKey.Close()

            ' mDataBaseName was just reloaded from the registry. With True, a stored path whose
            ' file is missing is created here. An empty path is left for CheckDataBase. With
            ' False, GetCommandLineArgs(0) is the program itself, so index 1 is the first user
            ' argument.
            If pAutoCreateDB Then
                If mDataBaseName.Length > 0 Then
                    If Not File.Exists(mDataBaseName) Then
                        Me.CreateDataBase()
                    End If
                End If
            Else
                'Prüfen ob Datenbankname in Parametern kommt 
                Dim strArgs() As String = Environment.GetCommandLineArgs
                If strArgs.Length > 1 Then
                    mDataBaseName = strArgs(1)
                End If
            End If

            ' May show the file dialog. On return, mDataBaseName names an existing or newly
            ' created file, or an exception has been thrown.
            Me.CheckDataBase()

        Catch ex As Exception
            ex.Source = mClassName & "InitRTM." & ex.Source
            Throw ex
        End Try


        ' If the open fails, the DataBase registry value is removed. Because UILang remains, the
        ' next start skips first-run setup, CheckDataBase sees an empty name and calls
        ' ChooseDataBase("").
        Try
            'Prüfen, ob gewählte DB ok ist
            DBHelper.OpenConnection(mDataBaseName)
        Catch ex As Exception
            Dim lRegKey As RegistryKey = Registry.CurrentUser.CreateSubKey(mRegKeyBase)
            lRegKey.DeleteValue("DataBase", False)
            lRegKey.Close()
            ex.Source = mClassName & "InitRTM." & ex.Source
            Throw ex
        End Try

        ' The file must contain a Version table whose row 1 has DataBase equal to the text
        ' CreateDataBase writes. Otherwise, for example with some other SQLite file, a localised
        ' error quoting the found value is thrown and the registry path is cleared.
        Try
            Dim lTable As dbTable
            Try
                lTable = New dbTable("Version")
            Catch ex As Exception
                Throw New Exception(mLocalisation.Text(101))
            End Try
            Dim lRec As DataRow = lTable.Record(1)
            If lRec Is Nothing Then
                Throw New Exception(mLocalisation.Text(102))
            Else
                ' String.Equals with two strings compares ordinally, so case and spacing must
                ' match exactly.
                If Not String.Equals(lRec("DataBase").ToString, "Dorrelin Calendar") Then
                    Dim strMsg As String = String.Format(mLocalisation.Text(103), lRec("DataBase").ToString)
                    Throw New Exception(strMsg)
                End If
            End If

            ReadGroups()

        Catch ex As Exception
            Dim lRegKey As RegistryKey = Registry.CurrentUser.CreateSubKey(mRegKeyBase)
            lRegKey.DeleteValue("DataBase", False)
            lRegKey.Close()
            ex.Source = mClassName & "InitRTM." & ex.Source
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' An empty name opens the dialog at the default folder. A set but missing name first shows an
    ''' error and then opens the dialog at the old location. Cancelling either dialog throws the
    ''' localised text 104.
    ''' </summary>
    Private Sub CheckDataBase()
        Try
            If mDataBaseName.Length = 0 Then
                'Full Auto 
                If Not ChooseDataBase("") Then
                    Throw New Exception(mLocalisation.Text(104))
                End If
            Else
                If Not File.Exists(mDataBaseName) Then
                    MessageBox.Show(String.Format(mLocalisation.Text(102), mDataBaseName), AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    If Not ChooseDataBase() Then
                        Throw New Exception(mLocalisation.Text(104))
                    End If
                End If
            End If
        Catch ex As Exception
            ex.Source = mClassName & "CheckDataBase." & ex.Source
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Starts the dialog from the current database path.
    ''' </summary>
    Public Function ChooseDataBase() As Boolean
        Return ChooseDataBase(mDataBaseName)
    End Function

    ''' <summary>
    ''' Returns False only when the dialog yields no file name. A chosen name is saved to the
    ''' registry and becomes mDataBaseName before any file is created, so a failure in
    ''' CreateDataBase leaves the new path stored.
    ''' </summary>
    Public Function ChooseDataBase(ByVal OldFileName As String) As Boolean
        Dim FileName As String = ""
        Try
            Dim dlgOTF As OpenFileDialog
            dlgOTF = New OpenFileDialog
            dlgOTF.Title = String.Format(mLocalisation.Text(106), AppTitle)
            If OldFileName.Length > 0 Then
                dlgOTF.FileName = OldFileName
                dlgOTF.InitialDirectory = FileIO.FileSystem.GetParentPath(OldFileName)
            Else
                dlgOTF.FileName = "Privat.CL3"
                dlgOTF.InitialDirectory = Me.DefaultFolder()
            End If
            dlgOTF.Filter = mLocalisation.Text(107)
            ' Lets the user type a name that does not exist yet; such a file is then created as a
            ' new calendar.
            dlgOTF.CheckFileExists = False
            dlgOTF.Multiselect = False
            If dlgOTF.ShowDialog() = DialogResult.OK Then
                FileName = dlgOTF.FileName
            End If
            dlgOTF = Nothing

            If FileName.Length > 0 Then
                mDataBaseName = FileName
                Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(mRegKeyBase)
                key.SetValue("DataBase", FileName)
                key.Close()
                If Not File.Exists(mDataBaseName) Then
                    Me.CreateDataBase()
                End If
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ex.Source = mClassName & "..ChooseDataBase." & ex.Source
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds the whole schema and seed rows inside one transaction on a fresh connection, separate
    ''' from DBHelper's connection. Nothing is committed unless every statement succeeds.
    ''' </summary>
    Private Sub CreateDataBase()
        Dim con As Data.SQLite.SQLiteConnection = Nothing
        Try
            con = New Data.SQLite.SQLiteConnection
            With con
                .ConnectionString = "Data Source=%s;Version=3;New=False;Compress=True;".Replace("%s", mDataBaseName)
                .Open()
            End With
            Dim com As Data.Common.DbCommand
            com = New Data.SQLite.SQLiteCommand(con)
            Dim tnx As Data.SQLite.SQLiteTransaction = con.BeginTransaction
            Dim strSql As String

            'Termine
            strSql = "CREATE TABLE [Items] "
            strSql &= "([ID] INTEGER NOT NULL PRIMARY KEY AUTOINCREMENT,"

            strSql &= "[ThisDay] DATE NULL,"
            strSql &= "[StartTime] DATE NULL,"
            strSql &= "[EndTime] DATE NULL,"
            strSql &= "[Text] TEXT NULL,"

            ' Each item carries its own GUID. SeriesGUID is nullable and indexed below.
            strSql &= "[ItemGUID] GUID NOT NULL,"
            strSql &= "[SeriesGUID] GUID NULL,"

            strSql &= "[Priority] INTEGER NOT NULL,"
            strSql &= "[Group] INTEGER NOT NULL,"

            strSql &= "[AlertType] INTEGER NOT NULL,"
            strSql &= "[ChangedAt] DATE NOT NULL"
            strSql &= ")"
            com.CommandText = strSql
            com.ExecuteNonQuery()

            ' SQLite identifiers are case-insensitive, so [ITEMS] here refers to the [Items] table
            ' created above. ThisDay leads this composite index, ahead of StartTime.
            strSql = "CREATE INDEX [ix_ThisDay] ON [ITEMS] ([ThisDay],[StartTime])"
            com.CommandText = strSql
            com.ExecuteNonQuery()
            strSql = "CREATE INDEX [ix_ItemGUID] ON [ITEMS] ([ItemGUID])"
            com.CommandText = strSql
            com.ExecuteNonQuery()
            strSql = "CREATE INDEX [ix_SeriesGUID] ON [ITEMS] ([SeriesGUID])"
            com.CommandText = strSql
            com.ExecuteNonQuery()


            'Version
            strSql = "CREATE TABLE [Version] "
            strSql &= "([ID] INTEGER  NOT NULL PRIMARY KEY,"
            strSql &= "[Database] VARCHAR(50)  NULL,"
            strSql &= "[VersionNr] VARCHAR(20)  NULL,"
            strSql &= "[VersionText] VARCHAR(50)  NULL,"
            strSql &= "[UserUpdate] TIMESTAMP  NULL"
            strSql &= ")"
            com.CommandText = strSql
            com.ExecuteNonQuery()

            'Reihenfolge und Settings der Entries definieren
            strSql = "CREATE TABLE [GridSettings] "
            strSql &= "([ID] INTEGER  PRIMARY KEY NOT NULL,"
            strSql &= "[Value] TEXT  NULL)"
            com.CommandText = strSql
            com.ExecuteNonQuery()

            'Form Settings einschreiben
            strSql = "CREATE TABLE [FormSettings] "
            strSql &= "([ID] INTEGER  PRIMARY KEY NULL,"
            strSql &= "[Left] INTEGER  NULL,"
            strSql &= "[Top] INTEGER  NULL,"
            strSql &= "[Width] INTEGER  NULL,"
            strSql &= "[Height] INTEGER  NULL,"
            strSql &= "[WindowState] INTEGER  NULL,"
            strSql &= "[WindowName] VARCHAR (50)  NULL)"
            com.CommandText = strSql
            com.ExecuteNonQuery()

            strSql = "CREATE TABLE [Groups] "
            strSql &= "([ID] INTEGER NOT NULL PRIMARY KEY AUTOINCREMENT,"
            strSql &= "[Auto] BOOLEAN,"
            strSql &= "[Text] Text,"
            strSql &= "[ForeColor] INTEGER,"
            strSql &= "[BackColor] INTEGER,"
            strSql &= "[Font] Text"
            strSql &= ")"
            com.CommandText = strSql
            com.ExecuteNonQuery()

            ' This is the exact row InitRTM reads with Record(1) and checks. SQLite matches the
            ' DataBase column name to the Database column regardless of case.
            com.CommandText = "INSERT INTO Version (ID,DataBase,VersionNr) VALUES (1,'Dorrelin Calendar','1')"
            com.ExecuteNonQuery()

            ' Localised text 200 holds the group names separated by '|'. Each becomes a group with
            ' ID i+1 and Auto set to 1; for example, "A|B|C" gives IDs 1, 2 and 3, so ReadGroups
            ' picks 1 as default. An empty text still splits into one element, giving one group
            ' with empty Text.
            Dim strVals() As String = mLocalisation.Text(200).Split(CChar("|"))
            For i As Integer = 0 To strVals.GetUpperBound(0)
                com.CommandText = "INSERT INTO Groups (ID, Auto, Text) VALUES (" & (i + 1).ToString & ",1,@Text)"
                com.Parameters.Clear()
                com.Parameters.Add(New Data.SQLite.SQLiteParameter("@Text", strVals(i)))
                com.ExecuteNonQuery()
            Next

            tnx.Commit()
            con.Close()
        Catch ex As Exception
            ' Closing the connection rolls back what the transaction holds and frees the file.
            If con IsNot Nothing Then con.Close()
            ex.Source = mClassName & "..CreateDataBase." & ex.Source
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Combines the user's Documents folder with a fixed subfolder path and creates it if absent,
    ''' so each caller gets a directory that exists.
    ''' </summary>
    Private Function DefaultFolder() As String
        Try
            Dim str As String
            str = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            str = Helper.ProperPath(str)
            str &= "Dorrelin\Calendar"
            If Not Directory.Exists(str) Then
                Directory.CreateDirectory(str)
            End If
            Return str
        Catch ex As Exception
            ex.Source = mClassName & "DefaultFolder" & ex.Source
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Saves the language to the registry and applies it. Unlike the parameterless overload, it
    ''' does not relabel controls that are already open.
    ''' </summary>
    Public Sub ChangeLanguage(ByVal NewLanguageID As String)
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(mRegKeyBase)
        key.SetValue("UILang", NewLanguageID)
        mLocalisation.Language = NewLanguageID
    End Sub

    ''' <summary>
    ''' Shows the language dialog and then relabels the open calendar form. Errors are reported
    ''' through Helper.ShowErr and not rethrown.
    ''' </summary>
    Public Sub ChangeLanguage()
        Try
            Dim dlg As New frmChooseLanguage
            dlg.ShowDialog()
            dlg.Dispose()
            dlg = Nothing
            If Not mFrmCalendar Is Nothing Then
                'Frmcalendar rekursiv durchgehen!!
                ChangeLanguageAllControls(mFrmCalendar)
            End If

        Catch ex As Exception
            Helper.ShowErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Depth-first walk: a control is relabelled before its children. Controls that do not
    ''' implement iLocalisation are still descended into, so nested localisable controls are
    ''' reached.
    ''' </summary>
    Private Sub ChangeLanguageAllControls(ByVal p As Control)
        If TypeOf p Is iLocalisation Then
            DirectCast(p, iLocalisation).ChangeLanguage()
        End If
        If p.HasChildren Then
            For Each ctrl As Control In p.Controls
                ChangeLanguageAllControls(ctrl)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only raises Restart; any restart work is left to the event's handlers.
    ''' </summary>
    Public Sub RequestRestart()
        RaiseEvent Restart()
    End Sub

#Region " IDisposable Support "
    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
    Private disposedValue As Boolean = False   ' So kann festgestellt werden, ob Dispose() bereits aufgerufen wurde.

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The Static flag makes a nested Dispose call made while disposing return at once, so the
        ' cleanup below runs only once at a time.
        Static bolInDispose As Boolean = False
        If bolInDispose Then Exit Sub
        bolInDispose = True
        If Not Me.disposedValue Then
            If disposing Then
                MyClass.ShuttingDown = True
                ' With IsApp True, the form is left open and stays attached.
                If Not IsApp AndAlso Not mFrmCalendar Is Nothing Then
                    mFrmCalendar.Close()
                    mFrmCalendar = Nothing
                End If

                If Not mGroups Is Nothing Then
                    mGroups.Dispose()
                    mGroups = Nothing
                End If
                If Not mAppointments Is Nothing Then
                    mAppointments.Dispose()
                    mAppointments = Nothing
                End If

                ' Closes the shared connection and clears gCalendar, so global code no longer
                ' reaches this instance.
                DBHelper.CloseConnection()
                gCalendar = Nothing
            End If
        End If
        ' Set even when disposing is False, so a later Dispose(True) skips the managed cleanup.
        Me.disposedValue = True
        bolInDispose = False
    End Sub

    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
