' Holds a serializable evaluation record. The constructor sets Expires to 30 days after the given
' path's creation time, builds a countdown watermark and copies it into User, whose setter also
' stores an uppercase hex MD5 hash of that text. AddAdo grows an array of id, text and date
' entries, GetAdo searches it, and m83 tracks the last used index. EvalPerOver and IsValid compare
' today against Expires in whole days.
Imports System.Security.Cryptography
Imports System.Text

<Serializable()> Public Class msRecord

    Private mVersion As Short
    ''' <summary>
    ''' Each new instance gets a fresh random Guid, exposed read-only through GUID.
    ''' </summary>
    Private m194 As Guid = System.Guid.NewGuid
    Private m93 As String = ""
    Private m341 As String = ""
    Private m28 As Boolean = True
    Private MD32 As DateTime = DateSerial(1999, 12, 31)
    Private m382 As Short = 0
    ''' <summary>
    ''' Holds the highest filled index of mAdOs, or -1 while the array is empty; as an Object, its
    ''' comparisons and += are late-bound.
    ''' </summary>
    Private m83 As Object = -1
    Private m31 As String = ""

    <Serializable()> Private Structure AdO
        Friend Id As Integer
        Friend Text As String
        Friend UpTo As Date
    End Structure
    Private mAdOs() As AdO

    Public Sub New(ByVal sFolder As String)
        Dim dCreated As Date

        dCreated = My.Computer.FileSystem.GetFileInfo(sFolder).CreationTime
        ' A creation time more than two days in the future is replaced by a fixed date before the
        ' expiry is computed.
        If dCreated > Now.AddDays(2) Then dCreated = DateSerial(2002, 11, 19)
        Expires = dCreated.AddDays(30)
        ' Counts day boundaries, so a path created today gives 30; once Expires is past, the
        ' result is negative and the period-over text is chosen.
        Dim iDiff As Long = DateDiff(DateInterval.Day, Now, Expires)
        If iDiff >= 0 Then
            Watermark = String.Format("EVALUATION - VERSION   {0:G} DAYS LEFT", iDiff)
        Else
            Watermark = "VALUATION PERIOD IS OVER"
        End If
        ' Goes through the User setter, so the hash in m31 is computed too.
        User = Watermark
    End Sub

    Public Sub AddAdo(ByVal pId As Integer, ByVal pText As String, ByVal pUpTo As Date)
        Dim iCntr As Integer

        ' The first call sizes the array to one slot at index 0; later calls add one slot and keep
        ' existing entries, including duplicate ids.
        If m83 = -1 Then
            ReDim Preserve mAdOs(0)
            m83 = 0
        Else
            m83 += 1
            ReDim Preserve mAdOs(m83)
        End If
        iCntr = m83
        mAdOs(iCntr).Id = pId
        mAdOs(iCntr).Text = pText
        mAdOs(iCntr).UpTo = pUpTo
    End Sub

    Public Sub GetAdo(ByVal pId As Integer, ByRef pText As String, ByRef pUpTo As Date)
        Dim iX As Integer

        ' Scans every entry without stopping, so the last matching id wins; with no match, or with
        ' m83 at -1, pText and pUpTo keep the caller's values.
        For iX = 0 To m83
            If mAdOs(iX).Id = pId Then
                pText = mAdOs(iX).Text
                pUpTo = mAdOs(iX).UpTo
            End If
        Next
    End Sub

    Public Function IsValid(ByVal pId As Integer) As Boolean
        ' Only id -1 is checked; any other id returns the default False.
        If pId = -1 Then
            Return Not EvalPerOver()
        End If
    End Function

    Public Function EvalPerOver() As Boolean
        ' On the expiry day the difference is 0, so the period counts as over only from the next
        ' day.
        If DateDiff(DateInterval.Day, Now, Expires) < 0 Then Return True
        Return False
    End Function

    Public Property Version() As Short
        Get
            Return mVersion
        End Get
        Set(ByVal value As Short)
            mVersion = value
        End Set
    End Property

    Public ReadOnly Property GUID() As Guid
        Get
            Return m194
        End Get
    End Property

    Public Property User() As String
        Get
            Return m93
        End Get
        Set(ByVal value As String)
            m93 = value
            m31 = StringToHash(m93)
        End Set
    End Property

    Public Property Watermark() As String
        Get
            Return m341
        End Get
        Set(ByVal value As String)
            m341 = value
        End Set
    End Property

    Public Property Demo() As Boolean
        Get
            Return m28
        End Get
        Set(ByVal value As Boolean)
            m28 = value
        End Set
    End Property

    Public Property Expires() As DateTime
        Get
            Return MD32
        End Get
        Set(ByVal value As DateTime)
            MD32 = value
        End Set
    End Property

    Public Property MaxUser() As Short
        Get
            Return m382
        End Get
        Set(ByVal value As Short)
            m382 = value
        End Set
    End Property

    Private Function ByteArrayToString(ByVal arrInput() As Byte) As String
        Dim iCntr As Integer
        Dim sb As New System.Text.StringBuilder(arrInput.Length)
        For iCntr = 0 To arrInput.Length - 1
            ' "X2" gives two uppercase hex digits per byte, so the 16-byte MD5 hash becomes 32
            ' characters.
            sb.Append(arrInput(iCntr).ToString("X2"))
        Next
        Return sb.ToString()
    End Function

    Private Function StringToHash(ByVal Source As String) As String

        ' Encoding.ASCII replaces characters outside ASCII with '?' before hashing.
        Dim encoding As Encoding = encoding.ASCII
        Dim enBytes As Byte() = encoding.GetBytes(Source)
        Dim enNewBytes As Byte()
        Dim md5 As New MD5CryptoServiceProvider()
        enNewBytes = md5.ComputeHash(enBytes)
        Return ByteArrayToString(enNewBytes)
    End Function
End Class
