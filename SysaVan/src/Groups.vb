Option Explicit On
''' <summary>
''' Owns the Groups table and releases it on Dispose.
''' </summary>
Public Class Groups
    Implements IDisposable

    Private mGroupsTable As dbTable
    Sub New()
        mGroupsTable = New dbTable("Groups")
    End Sub

    ''' <summary>
    ''' The table stays owned by this instance; after Dispose this returns Nothing.
    ''' </summary>
    Public ReadOnly Property GroupsTable() As dbTable
        Get
            Return mGroupsTable
        End Get
    End Property

#Region " IDisposable Support "
    ' To detect redundant calls
    Private disposedValue As Boolean = False

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                If Not mGroupsTable Is Nothing Then mGroupsTable.Dispose()
                mGroupsTable = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
