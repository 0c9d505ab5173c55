Imports System.IO
Imports Modena

''' <summary>
''' The licence record: the trial runs thirty days from the install folder's creation, which Mono
''' reads from the folder's last write time.
''' </summary>
Public Class ModenaTests

    ''' <summary>
    ''' Each call uses a new folder whose last write time is set to pCreated. The record therefore
    ''' reads a trial age that the test chooses.
    ''' </summary>
    Private Shared Function TrialFrom(ByVal pCreated As Date) As msRecord
        Dim lFolder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString)
        Directory.CreateDirectory(lFolder)
        Directory.SetLastWriteTime(lFolder, pCreated)
        Return New msRecord(lFolder)
    End Function

    <Fact>
    Public Sub TrialShowsTheDaysLeftAndIsValid()
        ' The extra hour keeps the age away from a whole-day boundary, so the time the test takes
        ' cannot change the number of days counted.
        Dim lRecord As msRecord = TrialFrom(Now.AddDays(-10).AddHours(1))
        Assert.Equal("EVALUATION - VERSION   20 DAYS LEFT", lRecord.Watermark)
        Assert.Equal(lRecord.Watermark, lRecord.User)
        Assert.True(lRecord.Demo)
        ' During the trial IsValid accepts -1 but not 0.
        Assert.True(lRecord.IsValid(-1))
        Assert.False(lRecord.IsValid(0))
    End Sub

    <Fact>
    Public Sub TrialIsOverAfterThirtyDays()
        ' Thirty-one days lies past the thirty-day trial.
        Dim lRecord As msRecord = TrialFrom(Now.AddDays(-31))
        Assert.Equal("VALUATION PERIOD IS OVER", lRecord.Watermark)
        Assert.True(lRecord.EvalPerOver())
        Assert.False(lRecord.IsValid(-1))
    End Sub

    <Fact>
    Public Sub NoticesAreFoundByIdAndTheLastOneWins()
        Dim lRecord As msRecord = TrialFrom(Now)
        Dim lText As String = "none"
        Dim lUpTo As Date = Date.MinValue
        ' A lookup with no notice for the id leaves the ByRef text untouched, which is why "none"
        ' survives.
        lRecord.GetAdo(1, lText, lUpTo)
        Assert.Equal("none", lText)
        lRecord.AddAdo(1, "first", #1/1/2027#)
        lRecord.AddAdo(2, "other", #2/1/2027#)
        ' Adding id 1 again replaces the earlier notice. Notice 2, added in between, does not
        ' interfere.
        lRecord.AddAdo(1, "second", #3/1/2027#)
        lRecord.GetAdo(1, lText, lUpTo)
        Assert.Equal("second", lText)
        Assert.Equal(#3/1/2027#, lUpTo)
    End Sub

End Class
