''' <summary>
''' The main window's jobs, through frmCalendar as the program starts it.
''' </summary>
Public Class CalendarTests
    Private ReadOnly iUserID As Integer
    Private ReadOnly iRunning As Integer
    Private ReadOnly iCourse As Integer
    ''' <summary>
    ''' The first of the current month. Most tests put their exercises here so they show on the
    ''' calendar as it opens.
    ''' </summary>
    Private ReadOnly dtFirst As Date = New Date(Today.Year, Today.Month, 1)

    Public Sub New()
        FreshDatabase()
        iUserID = AddUser("Alice")
        iRunning = TypeID(iUserID, "Running")
        ' Park Loop under Running is the course most exercises here use.
        iCourse = AddCourse(iRunning, "Park Loop")
    End Sub

    Private Function OpenCalendar() As frmCalendar
        Dim frm As New frmCalendar
        WithDialogs(Sub() frm.Show(), Press("Continue Trial"))
        Return frm
    End Function

    Private Shared Function Find(ByVal frm As frmCalendar, ByVal sName As String) As Control
        ' Searches all nested controls of the calendar, not just its direct children, and gives
        ' Nothing when no control has the name.
        Dim found() As Control = frm.CtrlCalendar1.Controls.Find(sName, True)
        Return If(found.Length = 0, Nothing, found(0))
    End Function

    Private Shared Function DateButton(ByVal frm As frmCalendar, ByVal dt As Date) As Button
        ' The dates passed in here all have no time of day, so their Ticks stand for the day
        ' alone.
        Return CType(Find(frm, "WelvavelCtrl" & dt.Ticks), Button)
    End Function

    Private Shared Function Link(ByVal frm As frmCalendar, ByVal iExerciseID As Integer) As Control
        ' Exercise links use the same prefix with the exercise ID, so the link of a deleted
        ' exercise comes back as Nothing.
        Return Find(frm, "WelvavelCtrl" & iExerciseID)
    End Function

    <Fact>
    Public Sub FirstStartAsksForAUserThenShowsTodaysMonth()
        ' The constructor already added Alice, so the database is made fresh again to start with
        ' no users.
        FreshDatabase()
        Dim frm As New frmCalendar
        WithDialogs(Sub() frm.Show(),
                    Press("Yes"),
                    Sub(f)
                        CType(f, frmUsers).txtUserName.Text = "Bob"
                        Click(f, "Insert User")
                    End Sub,
                    Press("Yes"),
                    Press("Continue Trial"))
        Assert.Equal("Bob", frm.cbUser.Text)
        Assert.Equal("Running", frm.cbExerciseTypes.Text)
        Assert.Equal(Today.Month, frm.CtrlCalendar1.Month)
        Assert.Equal(Today.Year, frm.CtrlCalendar1.Year)
        frm.Close()
    End Sub

    <Fact>
    Public Sub MonthShowsLinksWeekAndMonthTotals()
        Dim iFirst As Integer = AddExercise(iRunning, dtFirst, "0:25:30", 3.1, iCourse)
        AddExercise(iRunning, dtFirst.AddDays(1), "0:30:00", 4, iCourse)
        ' The Cycling entry and last month's entry are left out of the expected totals, which
        ' count only this month's Running entries. 3.1 plus 4 miles is 7.1, and 25:30 plus 30:00
        ' is 3330 seconds, about 469 seconds or 7:49 a mile.
        AddExercise(TypeID(iUserID, "Cycling"), dtFirst.AddDays(1), "1:00:00", 15, iCourse)
        AddExercise(iRunning, dtFirst.AddMonths(-1), "0:40:00", 5, iCourse)
        Dim frm As frmCalendar = OpenCalendar()

        Assert.Equal("3.1M-0:25:30", Link(frm, iFirst).Text)
        ' Both the Running and the Cycling entry show as links on the second day, though only one
        ' of them counts in the totals.
        Assert.Equal(2, DateButton(frm, dtFirst.AddDays(1)).Controls.Count)
        Assert.Contains("Num Exercises=2", frm.lblMonthTotals.Text)
        Assert.Contains("Miles=7.1", frm.lblMonthTotals.Text)
        Assert.Contains("Avg Pace=7:49", frm.lblMonthTotals.Text)
        Dim sWeek As String = frm.Controls("WelvavelCtrl1Totals").Text
        Assert.Contains("Time=", sWeek)
        frm.Close()
    End Sub

    <Fact>
    Public Sub MonthAndYearChangesReadThatMonth()
        Dim dtOld As Date = New Date(Today.Year - 1, 3, 10)
        Dim iOld As Integer = AddExercise(iRunning, dtOld, "0:30:00", 3, iCourse)
        Dim frm As frmCalendar = OpenCalendar()
        ' The old exercise is in March of last year, so the current month opens with none.
        Assert.Contains("Num Exercises=0", frm.lblMonthTotals.Text)

        ' The year is set first, then the month, so the month read is March of that year.
        CType(Find(frm, "cbYear"), ComboBox).SelectedItem = dtOld.Year
        CType(Find(frm, "cbMonth"), ComboBox).SelectedItem = "March"
        Assert.NotNull(Link(frm, iOld))
        Assert.Contains("Num Exercises=1", frm.lblMonthTotals.Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub DateClickedAddsAnExerciseShownAsALink()
        Dim frm As frmCalendar = OpenCalendar()
        WithDialogs(Sub() DateButton(frm, dtFirst).PerformClick(),
                    Press("Running"),
                    Sub(f)
                        Dim frmAdd As frmAddExercise = CType(f, frmAddExercise)
                        frmAdd.cbCourses.Text = "Park Loop"
                        frmAdd.txtMiles.Text = "5"
                        frmAdd.txtTime.Text = "0:45:00"
                        frmAdd.cmdSave.PerformClick()
                    End Sub,
                    Press("OK"))
        Dim btn As Button = DateButton(frm, dtFirst)
        ' The link shows the miles, M, a dash, then the time.
        Assert.Equal("5M-0:45:00", btn.Controls(0).Text)
        Assert.Contains("Num Exercises=1", frm.lblMonthTotals.Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub LinkFillsTheSelectedPanelAndEditUpdatesThenDeletes()
        Dim iEx As Integer = AddExercise(iRunning, dtFirst, "0:25:30", 3.1, iCourse)
        Dim frm As frmCalendar = OpenCalendar()
        RaiseClick(Link(frm, iEx))
        Assert.Equal("0:25:30", frm.txtExerciseTime.Text)
        Assert.Equal("Park Loop", frm.txtCourse.Text)
        ' 25:30 is 1530 seconds over 3.1 miles, about 493.5 seconds a mile, which the expected
        ' text gives as 8:14.
        Assert.Equal("8:14", frm.txtPace.Text)

        WithDialogs(Sub() frm.cmdEdit.PerformClick(),
                    Sub(f)
                        CType(f, frmAddExercise).txtTime.Text = "0:31:00"
                        CType(f, frmAddExercise).cmdSave.PerformClick()
                    End Sub,
                    Press("OK"))
        Assert.Equal("3.1M-0:31:00", Link(frm, iEx).Text)

        WithDialogs(Sub() frm.cmdEdit.PerformClick(),
                    Sub(f) CType(f, frmAddExercise).cmdDelete.PerformClick(),
                    Press("Yes"),
                    Press("OK"))
        Assert.Null(Link(frm, iEx))
        ' With its exercise deleted, nothing is selected, so Edit is off.
        Assert.False(frm.cmdEdit.Enabled)
        frm.Close()
    End Sub

    <Fact>
    Public Sub LinkOfATypeWithCoursesButNoDistanceShowsBothItsFields()
        Dim extype As New clsExercise_Types
        extype.User_ID = iUserID
        extype.Exercise_Type = "Weights"
        extype.Inc_Courses = True
        ' FieldID -1 marks both fields as new. Reading the type back with GetExerciseType gives
        ' the stored IDs that the values below must use.
        extype.UserFields = New ArrayList From {New Field_Def With {.FieldID = -1, .FieldName = "Sets", .IsActive = True},
                                                New Field_Def With {.FieldID = -1, .FieldName = "Reps", .IsActive = True}}
        extype.Exercise_Type_ID = extype.InsertExerciseType()
        extype.GetExerciseType()
        Dim exMst As New clsExercise_Master
        exMst.Exercise_Type_ID = extype.Exercise_Type_ID
        exMst.Exercise_Date = dtFirst
        exMst.Exercise_Time = "0:30:00"
        ' The type includes no distance, so both distance values are given as -1.
        exMst.Miles = -1
        exMst.Kilometers = -1
        exMst.UserFieldValues = New ArrayList From {New Field_Value With {.FieldID = CType(extype.UserFields(0), Field_Def).FieldID, .FieldValue = "3"},
                                                    New Field_Value With {.FieldID = CType(extype.UserFields(1), Field_Def).FieldID, .FieldValue = "12"}}
        Dim iEx As Integer = exMst.InsertExerciseRecord()
        Dim frm As frmCalendar = OpenCalendar()
        RaiseClick(Link(frm, iEx))
        ' With no distance, the distance and pace labels and boxes carry the two fields in order:
        ' Sets in the first pair, Reps in the second.
        Assert.Equal({"Sets:", "3", "Reps:", "12"}, {frm.lblDistance.Text, frm.txtDistance.Text, frm.lblPace.Text, frm.txtPace.Text})
        frm.Close()
    End Sub

    <Fact>
    Public Sub TotalsTypeChangedShowsItsSpeedAndIsKeptAtTheNextStart()
        AddExercise(TypeID(iUserID, "Cycling"), dtFirst, "1:30:00", 20)
        Dim frm As frmCalendar = OpenCalendar()
        frm.cbExerciseTypes.Text = "Cycling"
        ' 20 miles in 1:30:00 is 20 over 1.5 hours, or 13.33 MPH. The month and year totals agree
        ' because the only ride is this month.
        Assert.Contains("Avg MPH=13.33", frm.lblMonthTotals.Text)
        Assert.Contains("Avg MPH=13.33", frm.lblYearTotals.Text)
        WithDialogs(Sub() ClickLink(frm.cmdSaveExTypeForTotals),
                    Press("OK"))
        frm.Close()
        ' A fresh calendar opening on Cycling shows that the saved totals type outlived the closed
        ' form.
        Assert.Equal("Cycling", OpenCalendar().cbExerciseTypes.Text)
    End Sub

    <Fact>
    Public Sub CalendarBuiltOnAFourRowMonthShowsALaterSixRowMonth()
        AddUser("Bob")
        Dim frm As frmCalendar = OpenCalendar()
        ' February 2026 starts on a Sunday and has 28 days, so with weeks running Sunday to
        ' Saturday it fills four rows. Three steps on reach May 2026, which starts on a Friday and
        ' puts the 31st in a sixth row.
        CType(Find(frm, "cbYear"), ComboBox).SelectedItem = 2026
        CType(Find(frm, "cbMonth"), ComboBox).SelectedItem = "February"
        frm.cbUser.Text = "Bob"
        ' A "Problem changing month." dialog on the way fails the test.
        WithDialogs(Sub()
                        For i As Integer = 1 To 3
                            ClickWithMouse(Find(frm, "cmdNextMonth"))
                        Next
                    End Sub)
        Assert.Equal(5, frm.CtrlCalendar1.Month)
        Assert.True(DateButton(frm, New Date(2026, 5, 31)).Visible)
        frm.Close()
    End Sub

    <Fact>
    Public Sub MonthEndingOnASaturdayCountsItsWeeksAndHidesTheRest()
        ' 4 miles over January 2026's five week rows, from the Sunday before the 1st to Saturday
        ' the 31st, gives the expected 0.80 a week. The year totals expect the same figure.
        AddExercise(iRunning, New Date(2026, 1, 27), "0:36:00", 4, iCourse)
        Dim frm As frmCalendar = OpenCalendar()
        CType(Find(frm, "cbYear"), ComboBox).SelectedItem = 2026
        CType(Find(frm, "cbMonth"), ComboBox).SelectedItem = "January"
        Assert.Contains("Avg Weekly Miles=0.80", frm.lblMonthTotals.Text)
        Assert.Contains("Avg Weekly Miles=0.80", frm.lblYearTotals.Text)
        Assert.True(frm.Controls("WelvavelCtrl5Totals").Visible)

        ' February 2026 fills exactly four rows, so the fifth week's totals are hidden.
        ClickWithMouse(Find(frm, "cmdNextMonth"))
        Assert.Equal(2, frm.CtrlCalendar1.Month)
        Assert.False(frm.Controls("WelvavelCtrl5Totals").Visible)
        frm.Close()
    End Sub

    <Fact>
    Public Sub KeysAreRefusedTypedOrStored()
        ' Both parts check that a refused key leaves no key file beside the program.
        Dim sKeyFile As String = IO.Path.Combine(Application.StartupPath, "ExKeyFile")
        Dim frm As New frmCalendar
        Dim seen As List(Of String) = WithDialogs(Sub() frm.Show(),
                    Sub(f)
                        CType(f, frmAddKey).txtKey.Text = "ABCD-1234"
                        Click(f, "Register")
                    End Sub,
                    Press("OK"))
        ' The key form is the first dialog seen, so the refusal is the second.
        Assert.StartsWith("MessageBoxForm: Invalid Key", seen(1))
        Assert.False(IO.File.Exists(sKeyFile))
        frm.Close()

        ' A key already on disk is refused before any form asks for one, so the refusal is the
        ' first dialog and the file is gone afterwards.
        IO.File.WriteAllText(sKeyFile, "ABCD-1234")
        frm = New frmCalendar
        seen = WithDialogs(Sub() frm.Show(), Press("OK"))
        Assert.StartsWith("MessageBoxForm: Invalid Key", seen(0))
        Assert.False(IO.File.Exists(sKeyFile))
        frm.Close()
    End Sub

    <Fact>
    Public Sub TrialAllowsRecordsBelowItsLimitOnly()
        ' One record short of the limit. The records are placed a year back so none shows in this
        ' month, and each gets its own day.
        For i As Integer = 1 To frmAddKey.TrialRecordLimit - 1
            AddExercise(iRunning, dtFirst.AddYears(-1).AddDays(i), "0:20:00", 2, iCourse)
        Next
        Assert.True(New frmAddKey().AllowMoreTrialRecords)
        Dim frm As frmCalendar = OpenCalendar()
        Assert.True(DateButton(frm, dtFirst).Enabled)
        frm.Close()

        ' This record reaches the limit, which turns the whole calendar off, date buttons
        ' included.
        AddExercise(iRunning, dtFirst, "0:20:00", 2, iCourse)
        Assert.False(New frmAddKey().AllowMoreTrialRecords)
        frm = OpenCalendar()
        Assert.False(frm.CtrlCalendar1.CalendarEnabled)
        Assert.False(DateButton(frm, dtFirst).Enabled)
        frm.Close()
    End Sub

    <Fact>
    Public Sub ErrorIsShownWithItsErrorID()
        Dim frm As frmCalendar = OpenCalendar()
        ' A damaged database: the month read fails when the month changes.
        Call New clsDataAccess().ExecSQL("DROP TABLE Exercise_Master", 0)
        Dim seen As List(Of String) = WithDialogs(Sub() CType(Find(frm, "cbMonth"), ComboBox).SelectedItem = "March", Press("OK"))
        Assert.StartsWith("frmErrorDialog: Program Error", seen(0))
        ' ID 1 expects this to be the first error logged in the fresh database. frmErrorDialog
        ' prints the ID line only for an ID above zero.
        Assert.Contains("Error ID: 1", seen(0))
        frm.Close()
    End Sub

    <Fact>
    Public Sub HelpAboutShowsTheVersion()
        Dim frm As frmCalendar = OpenCalendar()
        Dim seen As List(Of String) = WithDialogs(Sub() frm.AboutExerciseLog2ToolStripMenuItem.PerformClick(), Press("OK"))
        Assert.StartsWith("frmAboutBox: About ExerciseLog2", seen(0))
        Assert.Contains("Version 1.0.0.0", seen(0))
        frm.Close()
    End Sub
End Class
