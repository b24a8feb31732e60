''' <summary>
''' The first commit's forms, each opened from the calendar's menus as a user opens them.
''' </summary>
Public Class FormsTests
    Private ReadOnly iUserID As Integer
    Private ReadOnly iRunning As Integer
    Private frm As frmCalendar

    Public Sub New()
        FreshDatabase()
        iUserID = AddUser("Alice")
        iRunning = TypeID(iUserID, "Running")
        frm = New frmCalendar
        WithDialogs(Sub() frm.Show(), Press("Continue Trial"))
    End Sub

    <Fact>
    Public Sub UsersRenamedReorderedDeactivatedAndUnitsChanged()
        ' As the second user in a fresh database, this one is expected to get ID iUserID + 1,
        ' which is used below.
        AddUser("Bob")
        WithDialogs(Sub() frm.AddEditUsersToolStripMenuItem.PerformClick(),
                    Sub(f)
                        Dim frmUser As frmUsers = CType(f, frmUsers)
                        frmUser.TabControl1.SelectedTab = frmUser.tabEditUser
                        ' Selecting the second row and pressing Up moves that user to the top, so
                        ' row 0 is now the new user and row 1 is the first user.
                        frmUser.dgvUsers.CurrentCell = frmUser.dgvUsers.Rows(1).Cells("User_Name")
                        frmUser.cmdUp.PerformClick()
                        TypeInCell(frmUser.dgvUsers, 0, "User_Name", "Robert")
                        ' Units are set through the cell value; the check below expects
                        ' IsDistMiles to return False for the moved user.
                        frmUser.dgvUsers.Rows(0).Cells("Distance_Is_Miles").Value = "Kilometers"
                        Assert.Equal(Of Object)(True, frmUser.dgvUsers.Rows(1).Cells("Is_Active").FormattedValue)
                        ' Clearing the first user's active box leaves the renamed user as the only
                        ' entry in the calendar's user list.
                        ClickCell(frmUser.dgvUsers, 1, "Is_Active")
                        ClickWithMouse(frmUser.cmdUpdate)
                    End Sub,
                    Press("Yes"))
        Assert.Equal({"Robert"}, frm.cbUser.Items.Cast(Of String).ToArray)
        Dim user As New clsUsers
        user.User_ID = iUserID + 1
        Assert.False(user.IsDistMiles())
        frm.Close()
    End Sub

    <Fact>
    Public Sub WorkoutTypesAddedThenEdited()
        ' Tempo and Intervals are inserted in two separate visits to the form.
        For Each sName As String In {"Tempo", "Intervals"}
            WithDialogs(Sub() frm.AddEditWorkoutTypesToolStripMenuItem.PerformClick(),
                        Sub(f)
                            CType(f, frmWorkoutTypes).cbExerciseType.Text = "Running"
                            CType(f, frmWorkoutTypes).txtWorkoutType.Text = sName
                            CType(f, frmWorkoutTypes).cmdInsert.PerformClick()
                        End Sub,
                        Press("Yes"))
        Next
        WithDialogs(Sub() frm.AddEditWorkoutTypesToolStripMenuItem.PerformClick(),
                    Sub(f)
                        Dim frmWork As frmWorkoutTypes = CType(f, frmWorkoutTypes)
                        frmWork.cbExerciseType.Text = "Running"
                        frmWork.TabControl1.SelectedTab = frmWork.tabEditWorkoutType
                        ' Row 0 is renamed to Easy and row 1 is deactivated, so only Easy remains
                        ' active.
                        TypeInCell(frmWork.dgvWorkouts, 0, "Workout_Type", "Easy")
                        Assert.Equal(Of Object)(True, frmWork.dgvWorkouts.Rows(1).Cells("Is_Active").FormattedValue)
                        ClickCell(frmWork.dgvWorkouts, 1, "Is_Active")
                        ClickWithMouse(frmWork.cmdUpdate)
                    End Sub,
                    Press("Yes"))
        Dim workout As New clsWorkout_Types
        workout.Exercise_Type_ID = iRunning
        Assert.Equal({"Easy"}, workout.GetWorkoutTypes(True).Tables(0).AsEnumerable.Select(Function(r) CStr(r("Workout_Type"))).ToArray)
        frm.Close()
    End Sub

    <Fact>
    Public Sub CoursesAddedThenEditedAndDeactivated()
        WithDialogs(Sub() frm.AddEditCoursesToolStripMenuItem.PerformClick(),
                    Sub(f)
                        Dim frmCourse As frmCourses = CType(f, frmCourses)
                        frmCourse.cbExerciseType.Text = "Running"
                        ClickWithMouse(frmCourse.txtName)
                        ' TypeKeys sends keystrokes to the focused box, so kilometres update as
                        ' miles are typed: 3.1 miles times about 1.609 is 4.988, shown as 4.99.
                        TypeKeys(f, "Park Loop")
                        ClickWithMouse(frmCourse.txtMiles)
                        TypeKeys(f, "3.1")
                        Assert.Equal("4.99", frmCourse.txtKilometers.Text)
                        frmCourse.txtMiles.SelectAll()
                        ' Clearing the selected miles text must also empty the kilometres box
                        ' rather than leave the old value.
                        TypeKeys(f, "")
                        Assert.Equal("", frmCourse.txtKilometers.Text)
                        TypeKeys(f, "3.1")
                        ClickWithMouse(frmCourse.txtDescription)
                        TypeKeys(f, "by the lake")
                        ClickWithMouse(frmCourse.cmdInsert)
                    End Sub,
                    Press("Yes"))
        WithDialogs(Sub() frm.AddEditCoursesToolStripMenuItem.PerformClick(),
                    Sub(f)
                        Dim frmCourse As frmCourses = CType(f, frmCourses)
                        frmCourse.cbExerciseType.Text = "Running"
                        frmCourse.TabControl1.SelectedTab = frmCourse.tabEditCourse
                        ' Changing miles to 5 in the grid is expected to store 8.05 kilometres
                        ' with it.
                        TypeInCell(frmCourse.dgvCourses, 0, "Course_Miles", "5")
                        Assert.Equal(Of Object)(True, frmCourse.dgvCourses.Rows(0).Cells("Is_Active").FormattedValue)
                        ClickCell(frmCourse.dgvCourses, 0, "Is_Active")
                        ClickWithMouse(frmCourse.cmdUpdate)
                    End Sub,
                    Press("Yes"))
        Dim course As New clsCourses
        course.Exercise_Type_ID = iRunning
        Dim dt As DataTable = course.GetCourses(False).Tables(0)
        Assert.Equal({"Park Loop", "by the lake"}, {CStr(dt.Rows(0)("Course_Name")), CStr(dt.Rows(0)("Course_Description"))})
        Assert.Equal(5.0, CDbl(dt.Rows(0)("Course_Miles")))
        Assert.Equal(8.05, CDbl(dt.Rows(0)("Course_Kilometers")))
        ' The only course was deactivated, so the active-only listing is empty while the full
        ' listing still holds it.
        Assert.Empty(course.GetCourses(True).Tables(0).Rows)
        frm.Close()
    End Sub

    <Fact>
    Public Sub WeightAddedAndEmptyWeightRefused()
        WithDialogs(Sub() frm.AddWeightToolStripMenuItem.PerformClick(),
                    Sub(f)
                        Dim frmWg As frmWeight = CType(f, frmWeight)
                        ' Saving with nothing entered shows the pounds message, since this user
                        ' weighs in pounds.
                        frmWg.cmdSave.PerformClick()
                        Assert.Equal("A value must be entered for Pounds", frmWg.lblErrorMsg.Text)
                        frmWg.dtpickWeightDate.Value = New Date(2026, 2, 3)
                        frmWg.txtPounds.Text = "160"
                        ' 160 pounds at about 0.4536 kg per pound gives 72.57 kg, as checked
                        ' below.
                        frmWg.cmdSave.PerformClick()
                    End Sub,
                    Press("Yes"))
        Dim weight As New clsWeight
        weight.User_ID = iUserID
        Dim dt As DataTable = weight.GetWeightForUser(False).Tables(0)
        Assert.Equal(New Date(2026, 2, 3), CDate(dt.Rows(0)("Weight_Date")))
        Assert.Equal(72.57, CDbl(dt.Rows(0)("Kilograms")))

        ' In kilograms, a weight typed and then deleted leaves both boxes empty and is refused.
        Dim dtUsers As DataTable = New clsUsers().GetUsers().Tables(0)
        ' The user's weight unit is switched by editing the table from GetUsers and saving it back
        ' with UpdateUsers.
        dtUsers.Rows(0)("Weight_Is_Pounds") = False
        Call New clsUsers().UpdateUsers(dtUsers)
        WithDialogs(Sub() frm.AddWeightToolStripMenuItem.PerformClick(),
                    Sub(f)
                        Dim frmWg As frmWeight = CType(f, frmWeight)
                        frmWg.txtKilograms.Text = "70"
                        ' Clearing kilograms after typing must also clear the derived pounds box,
                        ' so both are empty when Save refuses.
                        frmWg.txtKilograms.Text = ""
                        frmWg.cmdSave.PerformClick()
                        Assert.Equal({"", "A value must be entered for Kilograms"}, {frmWg.txtPounds.Text, frmWg.lblErrorMsg.Text})
                        f.Close()
                    End Sub)
        ' Still only the first weight.
        Assert.Equal(1, weight.GetWeightForUser(False).Tables(0).Rows.Count)
        frm.Close()
    End Sub

    <Fact>
    Public Sub DefaultColoursAreSavedAndApplied()
        Dim prefs As New clsUser_Preferences
        prefs.User_ID = iUserID
        ' A non-default back colour is stored first so that pressing Default has something to
        ' change.
        prefs.SetCalendarBackColorPref(Color.Green)
        WithDialogs(Sub() frm.UserPreferencesToolStripMenuItem1.PerformClick(),
                    Sub(f)
                        Click(f, "Default")
                        Click(f, "OK")
                    End Sub)
        Assert.Equal(prefs.DefaultCalendarBackColor.ToArgb, prefs.GetCalendarBackColorPref.ToArgb)
        ' The default colour must be both saved and applied to the open calendar.
        Assert.Equal(prefs.DefaultCalendarBackColor.ToArgb, frm.CtrlCalendar1.CalendarBackColor.ToArgb)
        frm.Close()
    End Sub

    <Fact>
    Public Sub PaceCalculatorGivesPaceFromDistanceAndTime()
        WithDialogs(Sub() frm.PaceCalculatorToolStripMenuItem.PerformClick(),
                    Sub(f)
                        Dim calc As ctrlPaceCalc = CType(f, frmPaceCalc).CtrlPaceCalc1
                        calc.rdoCalcPace.Checked = True
                        calc.txtMiles.Text = "3.1"
                        calc.txtTime.Text = "0:25:30"
                        ' 25:30 is 1530 seconds, and 1530 / 3.1 miles is 493.5 seconds, shown as
                        ' 8:14; 3.1 miles is about 4.99 km, giving about 306.6 seconds, shown as
                        ' 5:07.
                        Assert.Equal("8:14", calc.txtMilesPace.Text)
                        Assert.Equal("5:07", calc.txtKilometersPace.Text)
                        calc.txtMiles.Text = ""
                        ' Clearing miles empties kilometres but leaves the time as typed.
                        Assert.Equal({"", "0:25:30"}, {calc.txtKilometers.Text, calc.txtTime.Text})
                        f.Close()
                    End Sub)
        frm.Close()
    End Sub
End Class
