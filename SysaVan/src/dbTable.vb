Option Explicit On
Imports System.Data.Common

''' <summary>
''' One table of the database with the primary key ID, and its current record.
''' </summary>
Public Class dbTable
    Implements IDisposable

    Private mTableName As String
    Private mSchema As DataTable
    Private mRecord As DataRow
    Private mIsNew As Boolean
    Private mAutoKey As Boolean = True

    Public Event AfterInit()
    Public Event PreStore()

    ''' <summary>
    ''' Throws when the table does not exist.
    ''' </summary>
    Public Sub New(ByVal pTableName As String)
        mTableName = pTableName
        mSchema = DBHelper.DataTableSelEdit("SELECT * FROM [" & mTableName & "] WHERE 0")
    End Sub

    ''' <summary>
    ''' False: the caller gives each new record its ID; True: the database does.
    ''' </summary>
    Public Property AutoKey() As Boolean
        Get
            Return mAutoKey
        End Get
        Set(ByVal value As Boolean)
            mAutoKey = value
        End Set
    End Property

    Public ReadOnly Property Record() As DataRow
        Get
            Return mRecord
        End Get
    End Property

    ''' <summary>
    ''' Reads the row with that ID, or Nothing, and makes it the current record.
    ''' </summary>
    Public ReadOnly Property Record(ByVal pID As Long) As DataRow
        Get
            Using lCommand As DbCommand = IDCommand("SELECT * FROM [" & mTableName & "] WHERE [ID]=@ID", pID)
                Dim lTable As DataTable = DBHelper.Selection(lCommand)
                mRecord = If(lTable.Rows.Count > 0, lTable.Rows(0), Nothing)
            End Using
            mIsNew = False
            Return mRecord
        End Get
    End Property

    Public Function NewRecord() As DataRow
        Dim lTable As DataTable = mSchema.Clone()
        mRecord = lTable.NewRow()
        lTable.Rows.Add(mRecord)
        mIsNew = True
        RaiseEvent AfterInit()
        Return mRecord
    End Function

    Public Function NewRecord(ByVal pID As Long) As DataRow
        NewRecord()
        mRecord("ID") = pID
        Return mRecord
    End Function

    ''' <summary>
    ''' Inserts the current record when it is new, otherwise writes it back under its ID.
    ''' </summary>
    Public Sub Update()
        RaiseEvent PreStore()
        Dim lColumns As New List(Of String)
        For Each lColumn As DataColumn In mRecord.Table.Columns
            If lColumn.ColumnName <> "ID" Then lColumns.Add(lColumn.ColumnName)
        Next
        Dim lSql As String
        If mIsNew Then
            Dim lInsert As New List(Of String)(lColumns)
            If Not mAutoKey Then lInsert.Insert(0, "ID")
            lSql = "INSERT INTO [" & mTableName & "] ([" & String.Join("],[", lInsert) & "]) VALUES (@" & String.Join(",@", lInsert) & ")"
        Else
            lSql = "UPDATE [" & mTableName & "] SET " & String.Join(",", lColumns.ConvertAll(Function(c) "[" & c & "]=@" & c)) & " WHERE [ID]=@ID"
        End If
        Using lCommand As DbCommand = IDCommand(lSql, mRecord("ID"))
            For Each lName As String In lColumns
                Dim lParameter As DbParameter = DBHelper.NewDBCommandParameter()
                lParameter.ParameterName = "@" & lName
                lParameter.Value = mRecord(lName)
                lCommand.Parameters.Add(lParameter)
            Next
            lCommand.ExecuteNonQuery()
            If mIsNew AndAlso mAutoKey Then
                lCommand.CommandText = "SELECT last_insert_rowid()"
                mRecord("ID") = lCommand.ExecuteScalar()
            End If
        End Using
        mIsNew = False
        mRecord.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Deletes the current record from the database.
    ''' </summary>
    Public Sub Delete()
        Using lCommand As DbCommand = IDCommand("DELETE FROM [" & mTableName & "] WHERE [ID]=@ID", mRecord("ID"))
            lCommand.ExecuteNonQuery()
        End Using
        mRecord = Nothing
    End Sub

    Private Function IDCommand(ByVal pSql As String, ByVal pID As Object) As DbCommand
        Dim lCommand As DbCommand = DBHelper.NewDBCommand(pSql)
        Dim lParameter As DbParameter = DBHelper.NewDBCommandParameter()
        lParameter.ParameterName = "@ID"
        lParameter.Value = pID
        lCommand.Parameters.Add(lParameter)
        Return lCommand
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        mRecord = Nothing
        mSchema.Dispose()
    End Sub

End Class
