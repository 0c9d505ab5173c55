' Holds one calendar appointment in memory, tracks unsaved edits with a Dirty flag, and copies its
' fields to and from a DataRow. FromDataRow fills every field, including Id and ChangedAt, and
' then clears Dirty; ToDataRow writes the editable fields back. StoreData and Delete pass the
' object to gCalendar.Appointments, so gCalendar must be set before either is called. The setters
' for the appointment data mark the object dirty, but those for Dirty, Deleted and RowID do not.
Option Strict On
Option Explicit On

Imports System.Data


Public Class Appointment
    '   ClassName for Error Handling
    Private Const mClassName As String = ".Appointment."


#Region "Private Fields"

    ''' <summary>
    ''' The day of the appointment; New starts it at the current date and time.
    ''' </summary>
    Private mThisDay As DateTime

    ' Hour:Minute OR appointment from ... to ...
    Private mStartTime As DateTime
    Private mEndTime As DateTime
    ' Text
    Private mText As String = ""
    ' Prioriy
    Private mPriority As Integer
    ' Group
    Private mGroup As Integer
    'GUID
    Private mGUID As Guid
    'SeriesGUID
    Private mSeriesGUID As Guid   ' Guid.Empty (stored as NULL) for a single appointment, otherwise 'pointer to series
    ' Alert Type
    Private mAlertType As e_AlertType = e_AlertType.eAT_None
    ' Deleted
    Private mDeleted As Boolean = False

    'Is dirty ?
    Private mDirty As Boolean = False

    '  RowID
    Private mRowID As Long

    ' ChangedAt
    Private mChangedAt As DateTime
#End Region
#Region "enumerations"

    Enum e_AppointmentType
        eAT_Single = 0
        eAT_Daily = 1
        eAT_Weekly = 2
        eAT_Monthly = 3
        eAT_Yearly = 4
        eAT_MoFr = 5
        eAT_MoSa = 6
        eAT_SaSu = 7
        eAT_QuarterYear = 8
    End Enum

    ''' <summary>
    ''' AlertType is saved and loaded as its integer value, so these numbers must stay fixed;
    ''' eAT_Morning uses 99 rather than the next number in the sequence.
    ''' </summary>
    Enum e_AlertType
        eAT_None = 0
        eAT_Exact = 1
        eAT_15Min = 2
        eAT_30Min = 3
        eAT_60Min = 4
        eAT_Morning = 99
    End Enum


#End Region
    ''' <summary>
    ''' A new object counts as dirty because it has not been stored yet, and it gets its own fresh
    ''' GUID; start and end are both midnight and the group is 1.
    ''' </summary>
    Sub New()
        mThisDay = Now
        mStartTime = TimeSerial(0, 0, 0)
        mEndTime = mStartTime
        mGUID = Guid.NewGuid
        Me.mDirty = True
        mGroup = 1
    End Sub

    Public Property ThisDay() As DateTime
        Get
            Return mThisDay
        End Get


        Set(ByVal value As DateTime)
            ' The bounds are inclusive, so a value equal to cMINDATE or cMAXDATE is accepted;
            ' anything outside them throws and leaves mThisDay unchanged.
            If value < Calendar.cMINDATE Or value > Calendar.cMAXDATE Then
                Throw New System.ArgumentException("Illegal Value for 'ThisDay'")
            End If
            mThisDay = value
            Me.Dirty = True
        End Set
    End Property

    Public Property StartTime() As DateTime
        Get
            Return mStartTime
        End Get
        Set(ByVal Value As DateTime)
            mStartTime = Value
            Me.Dirty = True
        End Set
    End Property

    Public Property EndTime() As DateTime
        Get
            Return mEndTime
        End Get
        Set(ByVal Value As DateTime)
            mEndTime = Value
            Me.Dirty = True
        End Set
    End Property


    Public Property Text() As String
        Get
            Return mText
        End Get
        Set(ByVal Value As String)
            mText = Value
            Me.Dirty = True
        End Set
    End Property


    Public Property Priority() As Integer
        Get
            Return mPriority
        End Get
        Set(ByVal Value As Integer)
            mPriority = Value
            Me.Dirty = True
        End Set
    End Property

    Public Property Group() As Integer
        Get
            Return mGroup
        End Get
        Set(ByVal Value As Integer)
            mGroup = Value
            Me.Dirty = True
        End Set
    End Property


    ''' <summary>
    ''' The setter lets a loaded or copied identity replace the GUID that New generated.
    ''' </summary>
    Public Property ItemGUID() As Guid
        Get
            Return mGUID
        End Get
        Set(ByVal Value As Guid)
            mGUID = Value
            Me.Dirty = True
        End Set

    End Property

    Public Property SeriesGUID() As Guid
        Get
            Return mSeriesGUID
        End Get
        Set(ByVal Value As Guid)
            mSeriesGUID = Value
            Me.Dirty = True
        End Set

    End Property


    Public Property AlertType() As e_AlertType
        Get
            Return mAlertType
        End Get
        Set(ByVal Value As e_AlertType)
            mAlertType = Value
            Me.Dirty = True
        End Set
    End Property

    ''' <summary>
    ''' Setting Dirty, Deleted or RowID does not mark the object dirty, so changing only these does
    ''' not flag it for saving.
    ''' </summary>
    Public Property Dirty() As Boolean
        Get
            Return mDirty
        End Get
        Set(ByVal Value As Boolean)
            mDirty = Value
        End Set
    End Property

    Public Property Deleted() As Boolean
        Get
            Return mDeleted
        End Get
        Set(ByVal Value As Boolean)
            mDeleted = Value
        End Set
    End Property

    Public Property RowID() As Long
        Get
            Return mRowID
        End Get
        Set(ByVal Value As Long)
            mRowID = Value
        End Set
    End Property

    Private Property ChangedAt() As DateTime
        Get
            Return mChangedAt
        End Get
        Set(ByVal Value As DateTime)
            mChangedAt = Value
        End Set
    End Property
    '
    ' Setup all Member-Variables from DataRow
    '
    Friend Sub FromDataRow(ByVal pRow As DataRow)
        With pRow
            ' CType needs a non-null numeric Id; a DBNull here throws an InvalidCastException.
            mRowID = CType(.Item("Id"), Long)
            mThisDay = Helper.CDateEx(.Item("ThisDay"))
            mStartTime = Helper.CTimeEx(.Item("StartTime"))
            mEndTime = Helper.CTimeEx(.Item("EndTime"))
            ' DBNull.ToString gives an empty string, so a NULL Text loads as "".
            mText = .Item("Text").ToString
            mGUID = Helper.CGuidEx(.Item("ItemGUID"))
            mSeriesGUID = Helper.CGuidEx(.Item("SeriesGUID"))
            mPriority = Helper.CIntEx(.Item("Priority"))
            mGroup = Helper.CIntEx(.Item("Group"))
            ' The cast does not check that the number is a defined e_AlertType member.
            mAlertType = CType(Helper.CIntEx(.Item("AlertType")), e_AlertType)
            mChangedAt = Helper.CDateEx(.Item("ChangedAt"))
            ' The fields were set directly rather than through the setters, but New had already
            ' set Dirty, so it is cleared here to mark the object as matching the row.
            Me.Dirty = False
        End With
    End Sub

    '
    ' Put member-variables to a data-row
    '
    Friend Sub ToDataRow(ByVal pRow As DataRow)
        ' Id is never written here, and Dirty is left as it is. ChangedAt gets the current time,
        ' not the loaded value. A single appointment keeps SeriesGUID NULL.
        With pRow
            .Item("ThisDay") = mThisDay
            .Item("StartTime") = mStartTime
            .Item("EndTime") = mEndTime
            .Item("Text") = mText
            .Item("ItemGUID") = mGUID
            ' CObj gives both branches the type Object. For example, Guid.Empty writes
            ' DBNull.Value, and any other GUID is written as itself.
            .Item("SeriesGUID") = If(mSeriesGUID = Guid.Empty, DBNull.Value, CObj(mSeriesGUID))
            .Item("Priority") = mPriority
            .Item("Group") = mGroup
            .Item("AlertType") = mAlertType
            .Item("ChangedAt") = DateTime.Now
        End With
    End Sub

    '
    ' Write Appointment to DB or update rowbuffer
    '
    Public Sub StoreData()
        Try


            ' Any exception is rethrown with its Source prefixed, so a Source of "X" becomes
            ' ".Appointment.StoreData.X".
            gCalendar.Appointments.UpdateItem(Me)

        Catch ex As System.Exception
            ex.Source = mClassName & "StoreData." & ex.Source
            Throw ex
        End Try
    End Sub

    Public Sub Delete()
        Try


            gCalendar.Appointments.DeleteItem(Me)

        Catch ex As System.Exception
            ex.Source = mClassName & "Delete." & ex.Source
            Throw ex
        End Try
    End Sub
End Class
