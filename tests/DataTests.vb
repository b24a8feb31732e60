''' <summary>
''' The data classes on a fresh database made from ExLogDB.sql, through the Jet stand-in.
''' </summary>
Public Class DataTests
    Private ReadOnly util As New clsUtilityLib
    Private ReadOnly iUserID As Integer

    ''' <summary>
    ''' xUnit builds a new instance of the class for every test, so each test runs on a freshly made
    ''' database that holds one user, whose ID is kept in iUserID.
    ''' </summary>
    Public Sub New()
        FreshDatabase()
        iUserID = AddUser("Alice")
    End Sub

    <Fact>
    Public Sub NewUserGetsRunningAndCycling()
        Dim extype As New clsExercise_Types
        extype.User_ID = iUserID
        Dim ds As DataSet = extype.GetExerciseTypes(True, True)
        ' A new user is expected to start with exactly these two exercise types, in this order.
        Assert.Equal({"Running", "Cycling"}, ds.Tables(0).AsEnumerable.Select(Function(r) CStr(r("Exercise_Type"))).ToArray)
        extype.Exercise_Type_ID = TypeID(iUserID, "Running")
        extype.GetExerciseType()
        ' VB's And on Booleans evaluates all three flags, so the default Running type must have
        ' distance, pace and active all set.
        Assert.True(extype.Inc_Distance And extype.Calculate_Pace And extype.Is_Active)
        Assert.Equal(Color.Red.ToArgb, extype.Calendar_Color.ToArgb)
    End Sub

    <Fact>
    Public Sub ExerciseWithDetailRaceAndFieldsIsStoredReadUpdatedAndDeleted()
        Dim extype As New clsExercise_Types
        extype.User_ID = iUserID
        extype.Exercise_Type = "Rowing"
        extype.Calendar_Color = Color.Green
        extype.Inc_Distance = True
        ' FieldID -1 is given to a field that is not stored yet; its real ID is read back after
        ' the type is reloaded below.
        Dim fld As New Field_Def With {.FieldID = -1, .FieldName = "Stroke Rate", .IsActive = True}
        extype.UserFields = New ArrayList From {fld}
        Dim iTypeID As Integer = extype.InsertExerciseType()
        extype.Exercise_Type_ID = iTypeID
        extype.GetExerciseType()
        Dim iFieldID As Integer = CType(extype.UserFields(0), Field_Def).FieldID

        Dim exMst As New clsExercise_Master
        exMst.Exercise_Type_ID = iTypeID
        exMst.Exercise_Date = New Date(2026, 3, 15)
        exMst.Exercise_Time = "0:40:00"
        exMst.Exercise_Minutes = 40
        exMst.Exercise_Day = "Sunday"
        ' The apostrophe checks that a quote inside text is stored and read back unchanged.
        exMst.Comment = "Bob's race"
        exMst.Miles = 5
        ' 5 miles times about 1.609 is 8.047, entered here as 8.05.
        exMst.Kilometers = 8.05
        ' CInt(True) is -1 in Visual Basic, so Is_Race is given -1.
        exMst.Is_Race = CInt(True)
        exMst.Race_City = "Leeds"
        exMst.Num_Participants = 120
        exMst.UserFieldValues = New ArrayList From {New Field_Value With {.FieldID = iFieldID, .FieldValue = "28"}}
        Dim iExID As Integer = exMst.InsertExerciseRecord()
        Assert.True(iExID > 0)

        Dim exRead As New clsExercise_Master
        exRead.Exercise_ID = iExID
        exRead.GetExerciseRecord()
        Assert.Equal(New Date(2026, 3, 15), exRead.Exercise_Date)
        Assert.Equal("Bob's race", exRead.Comment)
        Assert.Equal(5.0, exRead.Miles)
        ' No course was set on insert, so the record is expected to read back -1 for Course_ID.
        Assert.Equal(-1, exRead.Course_ID)
        Assert.Equal("Leeds", exRead.Race_City)
        Assert.Equal(120, exRead.Num_Participants)
        Assert.Equal("28", CType(exRead.UserFieldValues(0), Field_Value).FieldValue)

        exRead.Exercise_Time = "0:45:00"
        exRead.Exercise_Minutes = 45
        exRead.Miles = 6
        ' The value list is replaced by a new one for the same field ID, so the update must turn
        ' "28" into "30" rather than add a second value.
        exRead.UserFieldValues = New ArrayList From {New Field_Value With {.FieldID = iFieldID, .FieldValue = "30"}}
        exRead.UpdateExerciseRecord()
        Dim exAgain As New clsExercise_Master
        exAgain.Exercise_ID = iExID
        exAgain.GetExerciseRecord()
        Assert.Equal("0:45:00", exAgain.Exercise_Time)
        Assert.Equal(6.0, exAgain.Miles)
        Assert.Equal("30", CType(exAgain.UserFieldValues(0), Field_Value).FieldValue)

        exAgain.DeleteExerciseRecord()
        ' The deleted record was the only exercise in the fresh database, so the count drops back
        ' to 0.
        Assert.Equal(0, New clsReports().GetExerciseCount())
    End Sub

    <Fact>
    Public Sub MonthRowsAndYearTotalsCountOnlyTheirPeriod()
        ' Runs sit on both edges of March 2026, plus one in March 2025 and one on 1 April, to show
        ' which periods each query counts.
        Dim iRunning As Integer = TypeID(iUserID, "Running")
        AddExercise(iRunning, New Date(2025, 3, 20), "0:30:00", 3)
        AddExercise(iRunning, New Date(2026, 3, 1), "0:20:00", 2)
        AddExercise(iRunning, New Date(2026, 3, 31), "0:40:00", 4)
        AddExercise(iRunning, New Date(2026, 4, 1), "1:00:00", 6)
        Dim rpt As New clsReports
        rpt.User_ID = iUserID

        Dim dtMarch As DataTable = rpt.GetExercisesForMonth("March", "2026")
        ' Both boundary days, 1 and 31 March, are counted, the 2025 and April runs are not, and
        ' the earlier date comes first.
        Assert.Equal(2, dtMarch.Rows.Count)
        Assert.Equal(New Date(2026, 3, 1), CDate(dtMarch.Rows(0)("Exercise_Date")))

        Dim fDist, fMin As Double
        Dim iRuns, iWeeks As Integer
        ' The expected totals are the two March 2026 runs only: 2 + 4 = 6 miles and 20 + 40 = 60
        ' minutes; neither the 2025 run nor the April run adds anything.
        rpt.GetYearTotals(New Date(2026, 3, 1), iRunning, True, fDist, fMin, iRuns, iWeeks)
        Assert.Equal(6.0, fDist)
        Assert.Equal(60.0, fMin)
    End Sub

    <Fact>
    Public Sub TextReportsAndGraphDataSumTheRange()
        Dim iRunning As Integer = TypeID(iUserID, "Running")
        ' All three runs share one course; the February run lies outside the report range set
        ' below.
        Dim iCourse As Integer = AddCourse(iRunning, "Park Loop")
        AddExercise(iRunning, New Date(2026, 2, 10), "0:30:00", 3, iCourse)
        AddExercise(iRunning, New Date(2026, 3, 10), "0:20:00", 2, iCourse)
        AddExercise(iRunning, New Date(2026, 3, 12), "0:40:00", 4, iCourse)
        Dim rpt As New clsReports
        rpt.User_ID = iUserID
        rpt.Exercise_Type_ID = iRunning
        rpt.BeginDate = New Date(2026, 3, 1)
        rpt.EndDate = New Date(2026, 3, 31)

        Dim iCount As Integer
        Dim fMin, fDist As Double
        ' The March range holds two runs, giving 2 + 4 = 6 miles and 20 + 40 = 60 minutes through
        ' the ByRef outputs.
        Assert.Equal(2, rpt.GetFullRpt(iCount, fMin, fDist).Rows.Count)
        Assert.Equal(6.0, fDist)
        Assert.Equal(60.0, fMin)
        ' The ByRef outputs are zeroed so nothing left by the full report can stand in for the
        ' summary's count.
        iCount = 0 : fMin = 0 : fDist = 0
        rpt.GetSummaryRpt(iCount, fMin, fDist)
        Assert.Equal(2, iCount)

        ' The all-months graph also covers the February run, giving one row per month in date
        ' order; row 1 is March, with 6 miles and month number 3.
        Dim dtGraph As DataTable = rpt.GetGraphRptData(clsReports.GraphOptions.AllMonths, Nothing, Nothing)
        Assert.Equal({"Feb 2026", "Mar 2026"}, dtGraph.AsEnumerable.Select(Function(r) CStr(r("MonthYear"))).ToArray)
        Assert.Equal(6.0, util.DsFltField(dtGraph, 1, "SumMiles"))
        Assert.Equal(3, util.DsIntField(dtGraph, 1, "ExMonth"))
    End Sub

    <Fact>
    Public Sub WeightsBetweenTwoDates()
        ' Days 1, 15 and 28 give weights of 151, 165 and 178 pounds.
        For Each iDay As Integer In {1, 15, 28}
            Dim weight As New clsWeight
            weight.User_ID = iUserID
            weight.Weight_Date = New Date(2026, 2, iDay)
            weight.Pounds = 150 + iDay
            weight.Kilograms = 70
            weight.InsertWeight()
        Next
        Dim rptWeight As New clsWeight
        rptWeight.User_ID = iUserID
        rptWeight.RptBeginDate = New Date(2026, 2, 15)
        rptWeight.RptEndDate = New Date(2026, 2, 28)
        Dim ds As DataSet = rptWeight.GetWeightForUser(True)
        ' The range 15 to 28 February includes both end days and leaves out the weight on the 1st.
        Assert.Equal({165.0, 178.0}, ds.Tables(0).AsEnumerable.Select(Function(r) CDbl(r("Pounds"))).ToArray)
    End Sub

    <Fact>
    Public Sub FractionalWeightIsWrittenUnderACommaCulture()
        Dim cultureWas As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' German culture writes 160.5 as "160,5", so this checks that a fractional weight is still
        ' inserted and updated correctly when the decimal separator is a comma.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Dim weight As New clsWeight
            weight.User_ID = iUserID
            weight.Weight_Date = New Date(2026, 2, 1)
            weight.Pounds = 160.5
            weight.Kilograms = 72.8
            ' The new ID returned by InsertWeight is kept so that UpdateWeight acts on this row.
            weight.Weight_ID = weight.InsertWeight()
            weight.Pounds = 161.5
            Assert.True(weight.UpdateWeight())
            Assert.Equal(161.5, CDbl(weight.GetWeightForUser(False).Tables(0).Rows(0)("Pounds")))
        Finally
            ' The culture is restored in Finally so a failed assertion cannot leave later tests on
            ' this thread under German formatting.
            Threading.Thread.CurrentThread.CurrentCulture = cultureWas
        End Try
    End Sub

    <Fact>
    Public Sub CourseLoadedRenamedAndUpdatedStaysActive()
        Dim course As New clsCourses
        course.Course_ID = AddCourse(TypeID(iUserID, "Running"), "Park Loop")
        ' The course is loaded before the rename so the update starts from its stored values; the
        ' active-only listing must still return it afterwards.
        course.GetCourse()
        course.Course_Name = "Lake Loop"
        course.UpdateCourse()
        Assert.Equal("Lake Loop", CStr(course.GetCourses(True).Tables(0).Rows(0)("Course_Name")))
    End Sub

    <Fact>
    Public Sub NamesAreFoundWhateverTheirCase()
        Dim user As New clsUsers
        ' An upper-case name must match the user stored in mixed case.
        user.User_Name = "ALICE"
        Assert.True(user.UserExists())
        Assert.Equal(TypeID(iUserID, "Running"), TypeID(iUserID, "running"))
    End Sub

    <Fact>
    Public Sub LoggedErrorReturnsItsNewID()
        Dim errHand As New clsErrorHandler
        Dim iFirst As Integer = errHand.InsertError("frmX.Method->it's broken")
        Assert.True(iFirst > 0)
        ' Error IDs are expected to be consecutive; the apostrophe in the first message checks
        ' that a quote in the text is accepted.
        Assert.Equal(iFirst + 1, errHand.InsertError("frmX.Method->again"))
    End Sub
End Class
