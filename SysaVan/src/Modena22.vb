''' <summary>
''' Loads licence data from a fixed-layout binary file beside the executable, or sets up a 30-day
''' evaluation when that file is missing, and exposes the results through read-only properties. All
''' state is filled once in the constructor, so the properties and EvalPerOver reflect what was
''' found at construction time. A loaded file is checked with a 24-bit CRC over every byte from
''' offset 6 to the end, and with a version field. A failed check shows a message box and moves the
''' expiry to a fixed past date.
''' </summary>
Public Class Modena22
    Private Const cFILENAME As String = "DORRELIN.LIC"
    Private Const cVERSION As Int16 = 4
    Private mMagic As String
    Private mCRC As Integer
    Private mVersion As Integer
    Private mGUID As String
    Private mUser As String
    Private mWaterMark As String
    Private mIsDemo As Boolean
    Private mExpires As Date
    Private mMaxUser As Integer

    Public ReadOnly Property User() As String
        Get
            Return Me.mUser
        End Get
    End Property
    Public ReadOnly Property Watermark() As String
        Get
            Return mWaterMark
        End Get
    End Property
    Public ReadOnly Property Expires() As Date
        Get
            Return mExpires
        End Get
    End Property
    Public ReadOnly Property IsDemo() As Boolean
        Get
            Return mIsDemo
        End Get
    End Property
    Public Property MaxUser() As Integer
        Get
            Return mMaxUser
        End Get
        Set(ByVal Value As Integer)
            Return
        End Set
    End Property
    Public Sub New()
        Dim bLic() As Byte
        Dim s As String
        'Manages the license file
        'If the license file is not found, then the application will run for a
        'evaluation period of 30 days.
        Dim rel_path As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
        s = rel_path + System.IO.Path.DirectorySeparatorChar + cFILENAME
        'licence file exists
        If My.Computer.FileSystem.FileExists(s) = True Then
            ' Fields are read at fixed byte offsets, with the last Int32 at 696, so a file shorter
            ' than 700 bytes makes BitConverter throw.
            bLic = My.Computer.FileSystem.ReadAllBytes(s)
            mMagic = BitConverter.ToString(bLic, 0, 2)
            mCRC = BitConverter.ToInt32(bLic, 2)
            mVersion = BitConverter.ToInt16(bLic, 6)
            mGUID = BitConverter.ToString(bLic, 8, 36)
            mUser = BitConverter.ToString(bLic, 46, 512)
            mWaterMark = BitConverter.ToString(bLic, 558, 128)
            ' Any nonzero Int16 at offset 686 becomes True.
            mIsDemo = BitConverter.ToInt16(bLic, 686)
            mExpires = System.DateTime.FromOADate(BitConverter.ToDouble(bLic, 688))
            mMaxUser = BitConverter.ToInt32(bLic, 696)
            ' EndIx 0 makes CRC24_Bytes run to the last byte, so the checksum covers everything
            ' after the stored CRC.
            If (mMagic <> "MK") Or CRC24_Bytes(bLic, 6, 0) <> mCRC Then
                MsgBox("Licence File Corrupt!", MsgBoxStyle.Critical)
                mExpires = #1/4/2000#
                mWaterMark = "Licence File Corrupt!"
            End If
            If mVersion <> cVERSION Then
                MsgBox("Not a valid licence file!", _
                MsgBoxStyle.Critical)
                mExpires = #1/5/2000#
            End If
        Else
            Dim creationDate As Date
            ' The age of the executable's folder stands in for the install date.
            creationDate = My.Computer.FileSystem.GetFileInfo(rel_path).CreationTime
            ' A creation time more than two days in the future is replaced by a fixed past date,
            ' so the evaluation counts as already expired.
            If creationDate > Date.Now.AddDays(2) Then
                'safeguard against date tampering
                creationDate = #11/19/2002#
            End If
            mExpires = creationDate.AddDays(30)
            'for the next 30 days only for each unregistered app installation
            Dim leftDays = DateDiff(DateInterval.Day, Date.Now, Me.Expires)
            If leftDays >= 0 Then
                mWaterMark = String.Format("EVALUATION - VERSION   " & "{0:G} DAYS LEFT", leftDays)
            Else
                mWaterMark = "VALUATION PERIOD IS OVER"
            End If
            mUser = mWaterMark
            mIsDemo = True
            mMaxUser = 1
        End If
    End Sub
    Public Function EvalPerOver() As Boolean
        ' Returns True only while now is at least one whole day before Expires.
        If DateDiff(DateInterval.Day, Me.Expires, Date.Now) < 0 Then
            EvalPerOver = True
        Else
            EvalPerOver = False
        End If
    End Function
    Private Function CRC24_Bytes(ByRef abMessage() As Byte, _
    ByVal StartIx As Integer, ByVal EndIx As Integer) As Integer
        On Error Resume Next
        Dim lCRCHi As Integer
        Dim i As Integer
        Dim j As Integer
        ' The register starts from a fixed seed. Each byte is XORed into bits 16 to 23 and then
        ' shifted eight times. When a shift sets bit 24, XOR with &H1864CFB clears that bit. The
        ' final mask keeps 24 bits.
        lCRCHi = &HB704CE
        If StartIx = 0 Then StartIx = LBound(abMessage)
        If EndIx = 0 Then EndIx = UBound(abMessage)
        For i = StartIx To EndIx
            Dim temp As Integer
            temp = abMessage(i)
            temp = temp << 16
            lCRCHi = lCRCHi Xor temp
            For j = 0 To 7
                lCRCHi = lCRCHi << 1
                If lCRCHi And &H1000000 Then
                    lCRCHi = lCRCHi Xor &H1864CFB
                End If
            Next
        Next
        CRC24_Bytes = lCRCHi And &HFFFFFF
    End Function
    Private Function ulShiftLeftBy16(ByVal wordX As Integer) As Integer
        On Error Resume Next
        ' Bit 15 is handled separately so the Short multiplication cannot overflow. For example,
        ' &H8001 gives &H10000 and then &H80010000.
        Dim xL As Short = wordX And &H7FFF
        Dim c As Integer = xL * 65536
        If wordX And &H8000 Then c = c Or &H80000000
        ulShiftLeftBy16 = c
    End Function
    ''' <summary>
    ''' Doubles the low bits of wordX, held in a Short. The sign bit is set only when wordX has bit
    ''' 27 set.
    ''' </summary>
    Private Function ulShiftLeftByOne(ByVal wordX As Integer) As Integer
        On Error Resume Next
        Dim xL As Short = wordX And &H7FFFFFFF
        Dim c As Integer
        c = xL * 2S
        If wordX And &H8000000 Then c = c Or &H80000000
        ulShiftLeftByOne = c
    End Function
End Class
