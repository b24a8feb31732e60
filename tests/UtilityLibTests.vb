''' <summary>
''' The clsUtilityLib rules that the jobs rest on.
''' </summary>
Public Class UtilityLibTests
    ''' <summary>
    ''' One instance serves every assertion in a test, and xUnit makes a fresh one for each test.
    ''' </summary>
    Private ReadOnly util As New clsUtilityLib

    <Fact>
    Public Sub TimeTextAndMinutesRoundTrip()
        ' 65.5 minutes is 1 h 5 min 30 s. 5000 minutes is 83 h 20 min, so hours do not wrap at 24.
        Assert.Equal("1:05:30", util.MinutesToString(65.5))
        Assert.Equal("83:20:00", util.MinutesToString(5000))
        Assert.Equal(65.5, util.GetMinutes("1:05:30"), 6)
        ' Two parts are read as minutes and seconds, so 8:30 is 8.5 minutes. Empty text gives 0.
        Assert.Equal(8.5, util.GetMinutes("8:30"), 6)
        Assert.Equal(0, util.GetMinutes(""))
    End Sub

    <Fact>
    Public Sub PaceAndTimeForPaceRoundTrip()
        ' 25.5 minutes over 3.1 is about 8.226 minutes, or 8:13.5, which is shown rounded to 8:14.
        Assert.Equal("8:14", util.GetPace("0:25:30", 3.1))
        ' 8.5 minutes times 3.1 is 26.35 minutes, or 26:21.
        Assert.Equal("0:26:21", util.GetTimeForPace("8:30", 3.1))
        Assert.Equal("8:30", util.GetPace(util.GetTimeForPace("8:30", 3.1), 3.1))
    End Sub

    <Fact>
    Public Sub SpeedAndTimeForSpeedRoundTrip()
        ' 30 minutes for a distance of 6 is 12 per hour.
        Assert.Equal(12.0, CDbl(util.GetMPH("0:30:00", 6)), 6)
        Assert.Equal("0:30:00", util.GetTimeForMPH(util.GetMPH("0:30:00", 6), 6))
    End Sub

    <Fact>
    Public Sub NaNAndZeroGiveZeroTimes()
        Dim fNone As Double = 0
        ' NaN and infinite minutes both give a zero time.
        Assert.Equal("0:00:00", util.MinutesToString(fNone / fNone))
        Assert.Equal("0:00:00", util.MinutesToString(1 / fNone))
        ' A zero distance or a zero time gives a zero pace or speed rather than infinity or NaN.
        Assert.Equal("0:00", util.GetPace("0:30:00", 0))
        Assert.Equal("0:00", util.GetPace("0:00:00", 3))
        Assert.Equal(0.0, CDbl(util.GetMPH("0:00:00", 3)))
    End Sub

    <Fact>
    Public Sub DatesForSqlAndDisplay()
        ' Dates are written as Jet literals, month/day/year inside # signs, and the time is added
        ' when the date has one.
        Assert.Equal("#03/05/2008#", util.DateForWhere(New Date(2008, 3, 5)))
        Assert.Equal("#03/05/2008 14:07:09#", util.DateForWhere(New Date(2008, 3, 5, 14, 7, 9)))
        Assert.Equal("2008-03-05", util.FormatDate(New Date(2008, 3, 5, 14, 7, 9)))
    End Sub

    <Fact>
    Public Sub BooleansAsJetStoresThem()
        ' True is -1, as Jet stores it.
        Assert.Equal(-1, util.BoolValue(True))
        Assert.Equal(0, util.BoolValue(False))
        For Each vTrue As Object In {True, "True", "true", -1, "-1", 1, "1"}
            Assert.Equal("Y", util.BoolToString(vTrue, "Y", "N"))
        Next
        ' Text that is not a boolean, such as abc, counts as false.
        For Each vFalse As Object In {False, "False", 0, "0", "", Nothing, DBNull.Value, "abc"}
            Assert.Equal("N", util.BoolToString(vFalse, "Y", "N"))
        Next
    End Sub

    <Fact>
    Public Sub EmptyTextAndMinusOneAreNull()
        ' Empty text and Nothing become the word Null. Other text is quoted, with inner
        ' apostrophes doubled.
        Assert.Equal("Null", util.StrOrNull("", True, True))
        Assert.Equal("Null", util.StrOrNull(Nothing, False, False))
        Assert.Equal("'O''Brien'", util.StrOrNull("O'Brien", True, True))
        Assert.Equal("12.5", util.StrOrNull(12.5, False, False))
        ' -1 stands for a missing number.
        Assert.Equal("Null", util.NumberOrNull(-1))
        Assert.Equal("3.1", util.NumberOrNull(3.1))
    End Sub

    <Fact>
    Public Sub FieldReadersGiveTheDefaultForNullAndMissingColumns()
        Dim dt As New DataTable
        dt.Columns.Add("Miles", GetType(Double))
        dt.Columns.Add("Name", GetType(String))
        dt.Rows.Add(DBNull.Value, DBNull.Value)
        ' DBNull and a column the table lacks both give the default. With no default given, a
        ' string reads as empty text.
        Assert.Equal(-1.0, util.DsFltField(dt, 0, "Miles", -1))
        Assert.Equal(-1, util.DsIntField(dt, 0, "SumMiles", -1))
        Assert.Null(util.DsStrField(dt, 0, "Name", False, Nothing))
        Assert.Equal("", util.DsStrField(dt, 0, "MonthYear"))
    End Sub

    <Fact>
    Public Sub FillComboBoxMapsShownTextToID()
        Dim ds As New DataSet
        ds.Tables.Add("T")
        ds.Tables(0).Columns.Add("Name")
        ds.Tables(0).Columns.Add("ID", GetType(Integer))
        ds.Tables(0).Rows.Add("Running", 4)
        ds.Tables(0).Rows.Add("Cycling", 7)
        Dim cb As New ComboBox
        ' The stale item must be gone after filling.
        cb.Items.Add("stale")
        Dim hash As Hashtable = Nothing
        util.FillComboBox(cb, ds, hash, "Name", "ID")
        Assert.Equal({"Running", "Cycling"}, cb.Items.Cast(Of String).ToArray)
        ' The hashtable maps each shown name to its ID, and no item is left selected.
        Assert.Equal(7, hash("Cycling"))
        Assert.Equal(-1, cb.SelectedIndex)
    End Sub

    <Fact>
    Public Sub MonthNumberFromFullAndShortNames()
        ' Full and three-letter names match regardless of case. An unknown name gives 0.
        Assert.Equal(3, util.GetMonthNum("March"))
        Assert.Equal(3, util.GetMonthNum("mar"))
        Assert.Equal(12, util.GetMonthNum("Dec"))
        Assert.Equal(0, util.GetMonthNum("Smarch"))
    End Sub
End Class
