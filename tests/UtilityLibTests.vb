Public Class UtilityLibTests
    Private ReadOnly util As New clsUtilityLib

    <Fact>
    Public Sub TimeRoundTrip()
        Assert.Equal("1:05:30", util.MinutesToString(65.5))
        Assert.Equal(65.5, util.GetMinutes("1:05:30"), 6)
    End Sub
End Class
