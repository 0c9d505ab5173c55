Option Explicit On
Imports System.Data.Common
Imports System.Data.SQLite

''' <summary>
''' The program's one SQLite connection, and the one transaction that its commands join.
''' </summary>
Public Module DBHelper

    ''' <summary>
    ''' The one open connection: every command from NewDBCommand is bound to it, so OpenConnection
    ''' must run before any command is made.
    ''' </summary>
    Private mConnection As SQLiteConnection
    ''' <summary>
    ''' Nothing means no transaction is open. BeginTransaction sets it, and commit, rollback and
    ''' CloseConnection clear it.
    ''' </summary>
    Private mTransaction As SQLiteTransaction

    Public Sub OpenConnection(ByVal pFileName As String)
        ' Opening a file first closes the current connection, so at most one stays open.
        CloseConnection()
        ' The file name replaces %s in the connection string.
        mConnection = New SQLiteConnection("Data Source=%s;Version=3;New=False;Compress=True;".Replace("%s", pFileName))
        mConnection.Open()
    End Sub

    Public Sub CloseConnection()
        If mConnection Is Nothing Then Exit Sub
        mConnection.Close()
        mConnection.Dispose()
        mConnection = Nothing
        ' Only the reference is cleared here, because the transaction belonged to the connection
        ' that was just closed.
        mTransaction = Nothing
    End Sub

    Public Function NewDBCommand() As DbCommand
        Return New SQLiteCommand(mConnection)
    End Function

    Public Function NewDBCommand(ByVal pSql As String) As DbCommand
        Dim lCommand As DbCommand = NewDBCommand()
        lCommand.CommandText = pSql
        Return lCommand
    End Function

    Public Function NewDBCommandParameter() As DbParameter
        Return New SQLiteParameter
    End Function

    Public Function Selection(ByVal pCommand As DbCommand) As DataTable
        Dim lTable As New DataTable
        ' The cast requires the command to be a SQLiteCommand, which every command from
        ' NewDBCommand is.
        Using lAdapter As New SQLiteDataAdapter(DirectCast(pCommand, SQLiteCommand))
            lAdapter.Fill(lTable)
        End Using
        Return lTable
    End Function

    Public Function DataTableSelEdit(ByVal pSql As String) As DataTable
        ' The command is disposed once Fill has copied the rows into the returned table.
        Using lCommand As DbCommand = NewDBCommand(pSql)
            Return Selection(lCommand)
        End Using
    End Function

    Public Sub BeginTransaction()
        ' Needs an open connection, otherwise mConnection is Nothing here.
        mTransaction = mConnection.BeginTransaction()
    End Sub

    Public Sub CommitTransaction()
        ' Needs an earlier BeginTransaction. Unlike RollBackTransaction, it does not check for
        ' Nothing.
        mTransaction.Commit()
        mTransaction = Nothing
    End Sub

    Public Sub RollBackTransaction()
        ' With no open transaction this does nothing, so any error handler may call it.
        If mTransaction Is Nothing Then Exit Sub
        mTransaction.Rollback()
        mTransaction = Nothing
    End Sub

End Module
