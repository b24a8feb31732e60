' Shows one user's exercise records on a month calendar, with links for the previous, current and
' next months, a totals label beside each calendar row, and month and year totals for one chosen
' exercise type. On load the helper objects are created and the first user is selected, which
' pushes that user's ID to rpt, userprefs, extype and users and loads the exercise types; then the
' key file is checked and the calendar is built and filled. Every data refresh runs through
' GetExerciseDataForMonth: it reads three months through rpt, AddExerciseDataToArray turns the
' rows into link objects and month sums, GetWeeklyData writes the week labels, and
' AddMonthYearTotals writes the totals. iExTypeID_ForTotals and extype decide which rows count
' toward the sums and which lines appear, and bCalendarLoaded stops the month, year, user and type
' handlers from reading data before the first build. The menu handlers open other forms, most of
' them modally, and most require a selected user.
Imports Microsoft.VisualBasic.FileIO

Public Class frmCalendar
    ''' <summary>
    ''' Helper objects created in frmCalendar_Load. The user combo handler sets the selected user ID
    ''' on rpt, userprefs, extype and users, so each later read is scoped to that user.
    ''' </summary>
    Dim users As clsUsers
    Dim notify As clsNotify
    Dim util As clsUtilityLib
    ''' <summary>
    ''' -1 means no user is selected. The handlers that open per-user forms check for it and show a
    ''' warning instead.
    ''' </summary>
    Dim iUserID As Integer
    ''' <summary>
    ''' Maps the user name shown in cbUser to its User_ID. Lookups use cbUser.Text, so the key is
    ''' the display name.
    ''' </summary>
    Dim hashUsers As Hashtable
    ''' <summary>
    ''' Maps each exercise type name in cbExerciseTypes to its ID. It is replaced by a new table
    ''' each time LoadExerciseTypes runs.
    ''' </summary>
    Dim hashExTypes As Hashtable
    Dim rpt As clsReports
    Dim extype As clsExercise_Types
    Dim userprefs As clsUser_Preferences
    ''' <summary>
    ''' Exercise type whose rows count toward the week labels and the month and year totals. Rows of
    ''' other types still get calendar links but add nothing to the sums.
    ''' </summary>
    Dim iExTypeID_ForTotals As Integer
    ''' <summary>
    ''' Unit word used in the totals text. cbUser_SelectedIndexChanged sets it to Miles or
    ''' Kilometers from the user's preference.
    ''' </summary>
    Dim sDistLabel As String = "Miles"
    ''' <summary>
    ''' Set by FillComboBoxes once LoadUsers returns without an exception. frmCalendar_Load builds
    ''' the calendar only when it is True.
    ''' </summary>
    Dim bReadyToBuildCalendar As Boolean = False
    Dim CalendarForeColor As Color = Color.White
    Dim CalendarBackColor As Color = Color.Black
    Const iButtonWidth As Integer = 75
    Const iButtonHeight As Integer = 75
    Const iButtonDistFromTop As Integer = 140
    Const iButtonDistFromLeft As Integer = 3
    Const iLinkWidth As Integer = 68
    Const iLinkHeight As Integer = 15
    Const iLinkDistFromTop As Integer = 17
    Const iLinkDistFromLeft As Integer = 3
    ''' <summary>
    ''' Name prefix of the week total labels added at run time. ClearCalendar removes every form
    ''' control whose name starts with it, and AddWeekLabel and HideWeekLabel build names from a
    ''' local constant with the same value.
    ''' </summary>
    Const sControlName As String = "WelvavelCtrl"
    ''' <summary>
    ''' Result of CheckForKey, passed to CtrlCalendar1.CalendarEnabled.
    ''' </summary>
    Dim bCalendarEnabled As Boolean
    ''' <summary>
    ''' Link lists handed to CtrlCalendar1, one per shown month. AddExerciseDataToArray replaces
    ''' each one with a new list on every read.
    ''' </summary>
    Dim arrPrevMonthLinks As ArrayList
    Dim arrCurrMonthLinks As ArrayList
    Dim arrNextMonthLinks As ArrayList
    ''' <summary>
    ''' First day of the shown month, set at the start of each read from the control's Year and
    ''' Month.
    ''' </summary>
    Dim dtCurrentMonth As Date
    ''' <summary>
    ''' Rows last read for each month. They are kept so that a totals-only refresh can recompute the
    ''' sums without querying again.
    ''' </summary>
    Dim dtblPrevMnthEx As DataTable
    Dim dtblCurrMnthEx As DataTable
    Dim dtblNextMnthEx As DataTable
    ''' <summary>
    ''' False until the first build in frmCalendar_Load finishes. The month, year, user and
    ''' totals-type handlers skip data reads while it is False, because setup itself fires those
    ''' handlers.
    ''' </summary>
    Dim bCalendarLoaded As Boolean = False

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The Load handler is attached here rather than with Handles, so frmCalendar_Load runs
        ' when the form first loads.
        AddHandler Me.Load, AddressOf frmCalendar_Load
    End Sub

    ''' <summary>
    ''' Creates the form's objects, fills the users, applies the key check to the date buttons and
    ''' builds the calendar on today's month. Data is read only once bCalendarLoaded is True.
    ''' </summary>
    Private Sub frmCalendar_Load(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Every helper must exist before FillComboBoxes runs. Selecting the first user raises
            ' cbUser_SelectedIndexChanged, which sets the user ID on rpt, userprefs, extype and
            ' users and loads the exercise types.
            notify = New clsNotify
            util = New clsUtilityLib
            users = New clsUsers
            rpt = New clsReports
            extype = New clsExercise_Types
            userprefs = New clsUser_Preferences
            ' hashUsers must exist before LoadUsers fills it. hashExTypes is created later, in
            ' LoadExerciseTypes.
            hashUsers = New Hashtable
            iUserID = -1

            ' Selects the first user if there is one, so by the time this returns, iUserID, the
            ' unit word and the totals type reflect that user. With no users, iUserID stays -1.
            FillComboBoxes()
            ' Also called by the user selection handler. When no user was selected, userprefs has
            ' had no User_ID set when it supplies the colors.
            SetupCalendar()

            ' If CheckForKey hits an exception, it shows the message and returns the default
            ' False, which disables the calendar control.
            bCalendarEnabled = CheckForKey()
            CtrlCalendar1.CalendarEnabled = bCalendarEnabled

            If bReadyToBuildCalendar = True Then
                ' Month and year are set before LoadControl and BuildCalendar, and data is read
                ' afterward. AddWeekLabel positions labels from the built control's
                ' ButtonTopLocations and writes nothing while that is Nothing.
                CtrlCalendar1.Month = Today.Month
                CtrlCalendar1.Year = Today.Year
                CtrlCalendar1.LoadControl()
                CtrlCalendar1.BuildCalendar()
                GetExerciseData()
                ' Sized last, because it places the group boxes from the calendar's final Right
                ' edge.
                SetFormSize()
            End If

            ' Not reached if anything above throws. In that case the handlers that reread data
            ' never do anything.
            bCalendarLoaded = True
        Catch Ex As Exception
            Dim ErrHand As New clsErrorHandler
            ' The error is stored through clsErrorHandler.InsertError, and its return value goes
            ' into the user notification. Most event handlers here follow the same pattern.
            notify.ErrorNotification("Problem loading form.", ErrHand.InsertError("frmCalendar.frmCalendar_Load->" & Ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the previous, current and next month of the calendar and builds their links, the
    ''' week labels and the month and year totals. bTotalsOnly True, when only the totals type
    ''' changed, keeps the rows already read and recomputes the totals alone.
    ''' </summary>
    Private Sub GetExerciseDataForMonth(ByVal bTotalsOnly As Boolean)
        Try
            ' The month sums are filled ByRef by AddExerciseDataToArray. The week count is the
            ' number returned by GetWeeklyData.
            Dim fMonthDist, fMonthMin As Double
            Dim iMonthRuns, iMonthWeeks As Integer

            dtCurrentMonth = New Date(CtrlCalendar1.Year, CtrlCalendar1.Month, 1)

            ' A totals-only call still queries when no current-month table has been read yet, so
            ' the first call never works on Nothing.
            If bTotalsOnly = False OrElse dtblCurrMnthEx Is Nothing Then
                dtblPrevMnthEx = GetMonthExercises(dtCurrentMonth.AddMonths(-1))
                dtblCurrMnthEx = GetMonthExercises(dtCurrentMonth)
                dtblNextMnthEx = GetMonthExercises(dtCurrentMonth.AddMonths(1))
                ' The neighboring months are passed without bCurrentMonth, so their links get no
                ' button color. Their sums go into the optional defaults and are dropped.
                AddExerciseDataToArray(dtblPrevMnthEx, arrPrevMonthLinks, False)
                AddExerciseDataToArray(dtblNextMnthEx, arrNextMonthLinks, False)
            End If

            ' The current month is reprocessed on every call, totals-only calls included, because
            ' its sums and week labels depend on iExTypeID_ForTotals.
            AddExerciseDataToArray(dtblCurrMnthEx, arrCurrMonthLinks, True, fMonthDist, fMonthMin, iMonthRuns)
            iMonthWeeks = GetWeeklyData(dtCurrentMonth, dtblCurrMnthEx)
            ' Passes the month's last day. For March, the 1st plus one month is 1 April, and one
            ' day less is 31 March. The totals-only path rebuilds arrCurrMonthLinks, but only
            ' GetExerciseData hands the lists to the calendar.
            AddMonthYearTotals(fMonthDist, fMonthMin, iMonthRuns, iMonthWeeks, dtCurrentMonth.AddMonths(1).AddDays(-1))
        Catch Ex As Exception
            Throw New Exception("frmCalendar.GetExerciseDataForMonth->" & Ex.Message, Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Queries rpt with the month name from CtrlCalendar1.GetMonthName and the year as text, for
    ''' whichever user rpt.User_ID holds.
    ''' </summary>
    Private Function GetMonthExercises(ByVal dtMonth As Date) As DataTable
        Return rpt.GetExercisesForMonth(CtrlCalendar1.GetMonthName(dtMonth.Month), CStr(dtMonth.Year))
    End Function

    ''' <summary>
    ''' Applies the title, the user's saved colors and the fixed button size. It runs at load and on
    ''' each user change, so the colors follow the selected user.
    ''' </summary>
    Private Sub SetupCalendar()
        Try
            'Set the Title Font and text
            CtrlCalendar1.CalendarTitleFont = New Drawing.Font("Microsoft Sans Serif", 14)
            CtrlCalendar1.CalendarTitle = "ExerciseLog2"
            CtrlCalendar1.CalendarBackColor = userprefs.GetCalendarBackColorPref
            CtrlCalendar1.CalendarForeColor = userprefs.GetCalendarForeColorPref
            CtrlCalendar1.ButtonWidth = iButtonWidth
            CtrlCalendar1.ButtonHeight = iButtonHeight
        Catch Ex As Exception
            Throw New Exception("frmCalendar.SetupCalendar->" & Ex.Message, Ex)
        End Try
    End Sub

    Private Sub SetFormSize()
        Try
            ' Both group boxes sit one button width plus the button margin to the right of the
            ' calendar. This leaves the strip where AddWeekLabel places the week total labels.
            TotalsGroupBox.Left = CtrlCalendar1.Right + CtrlCalendar1.ButtonDistFromLeft + CtrlCalendar1.ButtonWidth
            SelExGroupBox.Left = CtrlCalendar1.Right + CtrlCalendar1.ButtonDistFromLeft + CtrlCalendar1.ButtonWidth
            ' Right-aligns the panel with the totals box, with the panel extending 10 pixels past
            ' it.
            MiscCtrlPanel.Left = TotalsGroupBox.Right - MiscCtrlPanel.Width + 10

            'Set height and width of form
            Me.Width = TotalsGroupBox.Right + 20
            Me.Height = CtrlCalendar1.Height
        Catch Ex As Exception
            Throw New Exception("frmCalendar.SetFormSize->" & Ex.Message, Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when a valid key is on file or has just been entered; otherwise returns
    ''' frmAddKey.AllowMoreTrialRecords. Both branches compare the key with frmAddKey.ValidKey.
    ''' </summary>
    Private Function CheckForKey() As Boolean
        Try
            'Check for key value
            Dim bKeyPresentAndValid As Boolean = False
            Dim key As New frmAddKey
            Dim bAllowMoreTrialRecords As Boolean = True

            ' The key is kept in a file named ExKeyFile in the program's startup folder. When that
            ' file is absent, the entry dialog is shown.
            If My.Computer.FileSystem.FileExists(Application.StartupPath & "\ExKeyFile") = False Then
                'The key file was not found, so display dialog
                key.ShowDialog()
                key.BringToFront()
                ' Only an OK result is checked. A cancelled dialog leaves bKeyPresentAndValid
                ' False.
                If key.DialogResult = Windows.Forms.DialogResult.OK Then
                    If key.EnteredKey = key.ValidKey Then
                        'The Key is valid - write it to the file
                        My.Computer.FileSystem.WriteAllText(Application.StartupPath & "\ExKeyFile", key.EnteredKey, False)
                        bKeyPresentAndValid = True
                        notify.SuccessNotification("Valid Key Entered, Software is Enabled!", "Success")
                    Else
                        'The Key is invalid - throw warning message
                        notify.WarningNotification("Invalid Key Entered", "Invalid Key")
                    End If
                End If
            Else
                'The key file was found, so check it for validity
                If My.Computer.FileSystem.ReadAllText(Application.StartupPath & "\ExKeyFile") <> key.ValidKey Then
                    'The key file was invalid, throw a warning message and delete the file
                    notify.WarningNotification("Invalid Key in file", "Invalid Key")
                    ' Deleting the file makes the next start show the entry dialog instead of
                    ' repeating this warning. The file is removed permanently and not sent to the
                    ' recycle bin.
                    My.Computer.FileSystem.DeleteFile(Application.StartupPath & "\ExKeyFile", UIOption.OnlyErrorDialogs, RecycleOption.DeletePermanently, UICancelOption.DoNothing)
                Else
                    'File was found, and the key is valid
                    bKeyPresentAndValid = True
                End If

            End If

            ' The dialog object is asked about trial records only when no valid key was found. A
            ' valid key keeps the initial True.
            If bKeyPresentAndValid = False Then
                bAllowMoreTrialRecords = key.AllowMoreTrialRecords
            End If

            Return bAllowMoreTrialRecords
        Catch Ex As Exception
            ' After the message, the function ends without a Return, so the caller gets False.
            MsgBox(Ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Opens the exercise picker for the clicked date as a modal dialog. Once it closes, all three
    ''' months are reread whether or not a record was added. Without a user, only a warning is
    ''' shown.
    ''' </summary>
    Private Sub CtrlCalendar1_DateSelected(ByVal dtSelected As Date) Handles CtrlCalendar1.DateSelected
        Try
            'Create control
            Dim frmAdd As frmSelectExercise
            Dim butNew As New Button

            'Init variables
            frmAdd = New frmSelectExercise

            'Load User Value
            If iUserID <> -1 Then
                frmAdd.User_ID = iUserID
                frmAdd.SelectedDate = dtSelected
                frmAdd.ShowDialog()
                GetExerciseData()
            Else
                notify.WarningNotification("Please enter a user before trying to add an exercise record (Add / Edit menu).", "Add User")
            End If
        Catch Ex As Exception
            Dim ErrHand As New clsErrorHandler
            notify.ErrorNotification("Problem loading form.", ErrHand.InsertError("frmCalendar.CtrlCalendar1_DateSelected->" & Ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' iLinkID is the Exercise_ID stored as LinkID in AddExerciseDataToArray. The record and its
    ''' type are loaded into the detail boxes, and their visibility and labels change with the
    ''' type's course and distance flags.
    ''' </summary>
    Private Sub CtrlCalendar1_LinkSelected(ByVal iLinkID As Integer) Handles CtrlCalendar1.LinkSelected
        Try
            'Set up variables
            Dim exMst As New clsExercise_Master
            Dim exType As New clsExercise_Types
            Dim cours As New clsCourses
            Dim fld As Field_Value
            Dim iNumExistingControls As Integer = 0
            Dim iCntr As Integer = 0

            ' The ID is kept in txtExerciseID so that cmdEdit_Click can open the same record
            ' later.
            txtExerciseID.Text = iLinkID

            'Set up exercise master object
            exMst.Exercise_ID = CInt(txtExerciseID.Text)
            ' Fills exMst from the stored record. The type ID read here drives every visibility
            ' choice below.
            exMst.GetExerciseRecord()

            'Set up exercise type object
            exType.Exercise_Type_ID = exMst.Exercise_Type_ID
            exType.GetExerciseType()

            txtExerciseDate.Text = util.FormatDate(exMst.Exercise_Date)
            txtExerciseType.Text = exType.Exercise_Type
            txtExerciseTime.Text = exMst.Exercise_Time

            If exType.Inc_Courses = True Then
                cours.Course_ID = exMst.Course_ID
                ' The course name comes from clsCourses, looked up by the record's Course_ID.
                cours.GetCourse()
                txtCourse.Text = cours.Course_Name
                lblCourse.Text = "Course:"
                lblCourse.Left = txtCourse.Left - lblCourse.Width - 5
                txtCourse.Visible = True
                lblCourse.Visible = True
                ' A course name gets width 155. A user field shown in the same box gets width 100.
                txtCourse.Width = 155
                ' The course box is taken, so user field values start at the distance box.
                iCntr = 1
                iNumExistingControls = 1
            Else
                ' iNumExistingControls ends past the course, distance and pace boxes this exercise
                ' type leaves free. The user field values loop below fills only those boxes.
                iNumExistingControls += 1
                txtCourse.Visible = False
                lblCourse.Visible = False
            End If

            If exType.Inc_Distance = True Then
                ' Shows the Miles or the Kilometers column according to the current user's
                ' preference.
                txtDistance.Text = IIf(users.Distance_Is_Miles = True, exMst.Miles, exMst.Kilometers)

                If exType.Calculate_Pace = True Then
                    ' Pace or speed is recomputed from the time text and the shown distance, so it
                    ' uses the same unit as txtDistance.
                    txtPace.Text = util.GetPace(txtExerciseTime.Text, CDbl(txtDistance.Text))
                Else
                    txtPace.Text = util.GetMPH(txtExerciseTime.Text, CDbl(txtDistance.Text))
                End If

                lblDistance.Visible = True
                txtDistance.Visible = True
                lblPace.Visible = True
                txtPace.Visible = True

                lblDistance.Text = IIf(users.Distance_Is_Miles = True, "Miles:", "Kilometers:")
                lblDistance.Left = txtDistance.Left - lblDistance.Width - 5
                ' For speed, the label takes the first letter of the distance label: Kilometers:
                ' gives KPH:, and Miles: gives MPH:.
                lblPace.Text = IIf(exType.Calculate_Pace = False, Microsoft.VisualBasic.Left(lblDistance.Text, 1) & "PH:", "Pace:")
                lblPace.Left = txtPace.Left - lblPace.Width - 5
            Else
                'If the distance field does not exist, then the pace control does not exist
                iNumExistingControls += 2
                txtDistance.Visible = False
                txtPace.Visible = False
                lblDistance.Visible = False
                lblPace.Visible = False
            End If

            ' User field values are placed by position. Position 0 is the course box when the
            ' type has no courses, position 1 the distance box and position 2 the pace box, and
            ' these two are used only when the type has no distance. The counter sets the box, so
            ' the order of UserFieldValues decides which label each value gets.
            For Each fld In exMst.UserFieldValues
                ' Worked cases. A type with neither courses nor distance starts the counter at 0
                ' with a limit of 3, so the first three values fill the course, distance and pace
                ' boxes. A type with courses but no distance starts at 1 with a limit of 3, so two
                ' values fill distance and pace. A type with courses and distance starts at 1 with
                ' a limit of 1, so the loop ends at once.
                If iCntr = iNumExistingControls Then Exit For

                If exType.Inc_Courses = False AndAlso iCntr = 0 Then
                    txtCourse.Visible = True
                    lblCourse.Visible = True
                    txtCourse.Text = fld.FieldValue
                    txtCourse.Width = 100
                    ' The label is the user field's name, looked up by FieldID on the exercise
                    ' type, followed by a colon.
                    lblCourse.Text = exType.GetUserFieldNameForID(fld.FieldID) & ":"
                    lblCourse.Left = txtCourse.Left - lblCourse.Width - 5
                End If

                If exType.Inc_Distance = False Then
                    If iCntr = 1 Then
                        'Show Distance controls
                        txtDistance.Visible = True
                        lblDistance.Visible = True
                        txtDistance.Text = fld.FieldValue
                        lblDistance.Text = exType.GetUserFieldNameForID(fld.FieldID) & ":"
                        lblDistance.Left = txtDistance.Left - lblDistance.Width - 5
                    ElseIf iCntr = 2 Then
                        'Show Pace controls
                        txtPace.Visible = True
                        lblPace.Visible = True
                        txtPace.Text = fld.FieldValue
                        lblPace.Text = exType.GetUserFieldNameForID(fld.FieldID) & ":"
                        lblPace.Left = txtPace.Left - lblPace.Width - 5
                    End If
                End If

                iCntr += 1
            Next

            ' Editing becomes possible only after a record has been shown. A user change or a
            ' delete turns it off again.
            cmdEdit.Enabled = True

        Catch Ex As Exception
            Dim ErrHand As New clsErrorHandler
            notify.ErrorNotification("Problem loading form.", ErrHand.InsertError("frmCalendar.CtrlCalendar1_LinkSelected->" & Ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' The event's arguments are not used. GetExerciseDataForMonth reads the month and year from
    ''' the control itself.
    ''' </summary>
    Private Sub CtrlCalendar1_MonthChanged(ByVal sMonthName As String, ByVal iMonthNumber As Integer, ByVal iYear As Integer) Handles CtrlCalendar1.MonthChanged
        Try
            If bCalendarLoaded = True Then
                'Set up date range
                GetExerciseData()
            End If
        Catch Ex As Exception
            Dim ErrHand As New clsErrorHandler
            notify.ErrorNotification("Problem changing month.", ErrHand.InsertError("frmCalendar.CtrlCalendar1_MonthChanged->" & Ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Same refresh as a month change. During setup bCalendarLoaded is False, so nothing is read.
    ''' </summary>
    Private Sub CtrlCalendar1_YearChanged(ByVal sMonthName As String, ByVal iMonthNumber As Integer, ByVal iYear As Integer) Handles CtrlCalendar1.YearChanged
        Try
            If bCalendarLoaded = True Then
                'Set up data range
                GetExerciseData()
            End If
        Catch Ex As Exception
            Dim ErrHand As New clsErrorHandler
            notify.ErrorNotification("Problem changing year.", ErrHand.InsertError("frmCalendar.CtrlCalendar1_YearChanged->" & Ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Full refresh: rereads all three months, rebuilds the link lists, week labels and totals,
    ''' then hands the lists to the control and redraws it. It runs after any change that can alter
    ''' the records or the shown month.
    ''' </summary>
    Private Sub GetExerciseData()
        Try
            'First get the exercise data for the month
            GetExerciseDataForMonth(False)

            'Assign the arrays with control data to the calendar
            CtrlCalendar1.PrevMonthLinks = arrPrevMonthLinks
            CtrlCalendar1.CurrMonthLinks = arrCurrMonthLinks
            CtrlCalendar1.NextMonthLinks = arrNextMonthLinks
            CtrlCalendar1.RefreshCalendar()
        Catch Ex As Exception
            Throw New Exception("frmCalendar.MonthYearChanged->" & Ex.Message, Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Walks each day of the month, adding rows of the totals type to a running week sum and
    ''' writing a label at each Saturday. The first week also includes the days before the 1st back
    ''' to Sunday, and the last week the days after the month's end up to Saturday. Returns the
    ''' number of the last label written and hides the labels above it, up to six.
    ''' </summary>
    Private Function GetWeeklyData(ByVal dtCurrMonth As Date, ByRef dtblMonthEx As DataTable) As Integer
        Try
            Dim dtEuro As DateTime
            Dim iCntr, i As Integer
            Dim fWeekDist, fWeekMin As Double
            Dim iNumRecs, iStartIndex As Integer
            Dim iWeekNumber As Integer

            'Init
            fWeekDist = 0.0
            fWeekMin = 0.0
            iStartIndex = 0
            iNumRecs = 0
            iWeekNumber = 1

            'Get Week Totals for first partial week
            GetBeginOrEndOfMonthTotals(True, dtCurrMonth, fWeekDist, fWeekMin, iNumRecs)

            'Loop through each day of the month
            For iCntr = 1 To DateTime.DaysInMonth(dtCurrMonth.Year, dtCurrMonth.Month)
                'Create the euro date
                dtCurrMonth = New Date(dtCurrMonth.Year, dtCurrMonth.Month, iCntr)

                'Loop though all workout records starting where we left off
                For i = iStartIndex To dtblMonthEx.Rows.Count - 1
                    'Reset date
                    dtEuro = "#" & util.DsStrField(dtblMonthEx, i, "Exercise_Date") & "#"
                    'Check if this is still the right day - again because we ordered the DataTable, we can assume that where
                    'there are multiple exercises in a day that they will be read in sequence and then when a new date
                    'is read that has increased in value, we know we can leave the inner loop and go to the next day
                    If dtEuro > dtCurrMonth Then
                        ' A row later than the current day stops the scan and becomes the starting
                        ' row for the next day.
                        iStartIndex = i
                        Exit For
                    ElseIf util.DsIntField(dtblMonthEx, i, "Exercise_Type_ID") = iExTypeID_ForTotals Then
                        'Increment Totals
                        If dtblMonthEx.Rows(i).IsNull("Miles") = False And dtblMonthEx.Rows(i).IsNull("Kilometers") = False Then
                            If users.Distance_Is_Miles = True Then
                                fWeekDist += util.DsFltField(dtblMonthEx, i, "Miles")
                            Else
                                fWeekDist += util.DsFltField(dtblMonthEx, i, "Kilometers")
                            End If
                        End If
                        fWeekMin += util.DsFltField(dtblMonthEx, i, "Exercise_Minutes")
                        iNumRecs += 1

                        'Increment this to move on to the next day if we reach the end of the table
                        iStartIndex = i + 1
                    End If
                Next i

                'Check if this is the last day of the month
                If dtCurrMonth.Day = DateTime.DaysInMonth(dtCurrMonth.Year, dtCurrMonth.Month) Then
                    'If the current date is Saturday
                    If (dtCurrMonth.DayOfWeek + 1) Mod 7 = 0 Then
                        ' When the last day is a Saturday, the week closes here and iWeekNumber is
                        ' not raised. The partial-week step after the loop is then skipped, and
                        ' this label is the last.
                        AddWeekLabel(iWeekNumber, fWeekDist, fWeekMin, iNumRecs)

                        'Clear Variables
                        fWeekDist = 0.0
                        fWeekMin = 0.0
                        iNumRecs = 0
                        'Jump to the end of the table so we don't try to read it again in case we are running a second month
                        iStartIndex = i
                    End If
                ElseIf (dtCurrMonth.DayOfWeek + 1) Mod 7 = 0 Then
                    'If the current date is Saturday
                    AddWeekLabel(iWeekNumber, fWeekDist, fWeekMin, iNumRecs)

                    'Clear Variables
                    fWeekDist = 0.0
                    fWeekMin = 0.0
                    iNumRecs = 0
                    'Jump to the end of the table so we don't try to read it again in case we are running a second month
                    iStartIndex = i

                    'Increment the week number and then use this value for hiding everything past the last label output
                    iWeekNumber += 1
                End If
            Next iCntr

            ' Runs only when the last day is not a Saturday. The trailing days of the next month
            ' are added to the open week sums before the last label is written.
            If (dtCurrMonth.DayOfWeek + 1) Mod 7 <> 0 Then
                'Get Week Totals for last partial week
                GetBeginOrEndOfMonthTotals(False, dtCurrMonth, fWeekDist, fWeekMin, iNumRecs)
                AddWeekLabel(iWeekNumber, fWeekDist, fWeekMin, iNumRecs)
            End If

            ' This count becomes iMonthWeeks in AddMonthYearTotals, unless the month is the
            ' current one.
            Dim iLastWeekLabel As Integer = iWeekNumber

            'Increment for hiding the remaining labels
            iWeekNumber += 1

            'Hide additional week labels - always loop six times
            For iCntr = iWeekNumber To 6
                'Try to hide them all in case we end up with a month where there will be just four complete weeks in the month
                HideWeekLabel(iCntr)
            Next iCntr

            Return iLastWeekLabel

        Catch Ex As Exception
            Throw New Exception("frmCalendar.GetWeeklyData->" & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Asks rpt for totals of the totals type over the days outside the month that share its first
    ''' or last calendar row. The running week sums are passed ByRef.
    ''' </summary>
    Private Sub GetBeginOrEndOfMonthTotals(ByVal bFindBegin As Boolean, ByVal dtCurrMonth As Date, ByRef fWeekDist As Double, ByRef fWeekMin As Double, ByRef iNumExercises As Integer)
        Try
            Dim dtStartDate, dtEndDate As Date
            Dim fLastDayDist, fLastDayMin As Double
            Dim iDayOfMonth, iCntr As Integer

            'Partial Week Totals
            If bFindBegin = True Then
                'This handles the first week totals that come before Week 1 - get the totals for the week before the first partial month week
                dtCurrMonth = New DateTime(dtCurrMonth.Year, dtCurrMonth.Month, 1)
                ' Weekday with Sunday first gives 1 to 7. For a month starting on a Wednesday it
                ' is 4, so the range starts 3 days before the 1st, on Sunday, and ends on the last
                ' day of the previous month. For a month starting on a Sunday, the start is the
                ' 1st and the end is the day before it.
                iDayOfMonth = Weekday(dtCurrMonth, FirstDayOfWeek.Sunday)
                dtStartDate = DateAdd(DateInterval.Day, iDayOfMonth * -1 + 1, dtCurrMonth)
                dtEndDate = New DateTime(dtCurrMonth.Year, dtCurrMonth.Month, 1).AddDays(-1)
                rpt.GetPartialWeekTotals(dtStartDate, dtEndDate, iExTypeID_ForTotals, fWeekMin, fLastDayMin, fLastDayDist, iNumExercises)
            Else
                'This handles the last week totals that come after the last week number for the month - get the last partial week totals for the last week
                dtCurrMonth = New DateTime(dtCurrMonth.Year, dtCurrMonth.Month, DateTime.DaysInMonth(dtCurrMonth.Year, dtCurrMonth.Month))
                ' The end lies 6 minus DayOfWeek days after the month's last day. A month ending
                ' on a Thursday (4) gives a range from the next day, Friday, to the Saturday two
                ' days after the last day.
                iDayOfMonth = dtCurrMonth.DayOfWeek
                dtEndDate = DateAdd(DateInterval.Day, 7 - (iDayOfMonth + 1), dtCurrMonth)
                dtStartDate = dtCurrMonth.AddDays(1)
                rpt.GetPartialWeekTotals(dtStartDate, dtEndDate, iExTypeID_ForTotals, fWeekMin, fLastDayMin, fLastDayDist, iNumExercises)
            End If

            If users.Distance_Is_Miles = True Then
                fWeekDist += fLastDayMin
            Else
                fWeekDist += fLastDayDist
            End If
        Catch Ex As Exception
            Throw New Exception("frmCalendar.GetBeginOrEndOfMonthTotals->" & Ex.Message, Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one week's totals into a label to the right of calendar row iWeek. The label is
    ''' created on first use and found by name afterward. The distance and pace lines appear only
    ''' when the totals type includes distance.
    ''' </summary>
    Private Sub AddWeekLabel(ByVal iWeek As Integer, ByVal fDistance As Double, ByVal fMinutes As Double, ByVal iNumExercises As Integer)
        Try
            Const sControlName As String = "WelvavelCtrl"
            Dim lblCtrl As Label
            Dim sPace As String = "Pace"
            Const sEquals As String = "="
            Dim sTime As String

            ' ButtonTopLocations is Nothing until the calendar is built, and in that case no label
            ' is written.
            If CtrlCalendar1.ButtonTopLocations Is Nothing = False Then
                'Calculate Totals
                sTime = util.MinutesToString(fMinutes)
                'Output Data to Calendar
                If extype.Calculate_Pace = False Then
                    If users.Distance_Is_Miles = True Then
                        ' Speed is shown instead of pace when the totals type does not calculate
                        ' pace. The unit letter follows the user's preference.
                        sPace = "MPH"
                    Else
                        sPace = "KPH"
                    End If
                End If

                'Look for control by name
                lblCtrl = Me.Controls(sControlName & iWeek & "Totals")
                'Create a control if one is not found
                If lblCtrl Is Nothing Then
                    lblCtrl = New Label
                    lblCtrl.Name = sControlName & iWeek & "Totals"
                    lblCtrl.Left = CtrlCalendar1.Width + CtrlCalendar1.ButtonDistFromLeft
                    ' Week 1 uses index 0, the top of the first button row, offset by the
                    ' calendar's own top. A reused label keeps the position it was created with.
                    lblCtrl.Top = CtrlCalendar1.ButtonTopLocations(iWeek - 1) + CtrlCalendar1.Top
                    ' Two buttons wide and one button high, so the label lines up with one
                    ' calendar row.
                    lblCtrl.Size = New Size(CtrlCalendar1.ButtonWidth * 2, CtrlCalendar1.ButtonHeight)
                    lblCtrl.TextAlign = ContentAlignment.MiddleLeft
                    Me.Controls.Add(lblCtrl)
                End If

                'Show the control
                lblCtrl.Visible = True

                If extype.Inc_Distance = True Then
                    ' Three lines: the distance with the unit word, the time from
                    ' util.MinutesToString, and speed or pace computed from that time text and the
                    ' distance.
                    lblCtrl.Text = sDistLabel & sEquals & fDistance & vbNewLine & _
                                   "Time" & sEquals & sTime & vbNewLine & _
                                   sPace & sEquals & IIf(extype.Calculate_Pace = False, util.GetMPH(sTime, fDistance), _
                                                         util.GetPace(sTime, fDistance))
                Else
                    lblCtrl.Text = "Time" & sEquals & sTime
                End If

            End If
        Catch ex As Exception
            Throw New Exception("frmCalendar.AddWeekLabel->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the label for the given week, if it exists, without removing it. AddWeekLabel shows it
    ''' again when it is reused.
    ''' </summary>
    Private Sub HideWeekLabel(ByVal iWeek As Integer)
        Try
            Const sControlName As String = "WelvavelCtrl"

            Dim lblCtrl As Label

            lblCtrl = Me.Controls(sControlName & iWeek & "Totals")

            If lblCtrl Is Nothing = False Then
                lblCtrl.Visible = False
            End If
        Catch ex As Exception
            Throw New Exception("frmCalendar.HideWeekLabel->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Turns each row of a month table into a clsMonthLinkData for the calendar. For rows of the
    ''' totals type, it also adds to the month distance, minutes and count returned ByRef. The list
    ''' and the sums are reset first, so each call reflects only the given table.
    ''' </summary>
    Private Sub AddExerciseDataToArray(ByRef dtblMonthEx As DataTable, ByRef arrMonthEx As ArrayList, ByVal bCurrentMonth As Boolean, Optional ByRef fMonthlyDistance As Double = 0, Optional ByRef fMonthlyMinutes As Double = 0, Optional ByRef iNumRuns As Integer = 0)
        Try
            Dim fMiles As Double
            Dim iCntr As Integer
            Dim objMonth As New clsMonthLinkData

            'Init variables
            arrMonthEx = New ArrayList(dtblMonthEx.Rows.Count)
            fMonthlyDistance = 0.0
            fMonthlyMinutes = 0.0
            iNumRuns = 0

            'Read the Datatable for all records and add them to the array
            For iCntr = 0 To dtblMonthEx.Rows.Count - 1
                'Init the Calendar Link Object
                objMonth = New clsMonthLinkData
                ' LinkID is the Exercise_ID, which CtrlCalendar1_LinkSelected receives back when
                ' the link is clicked.
                objMonth.LinkID = util.DsIntField(dtblMonthEx, iCntr, "Exercise_ID")
                objMonth.LinkDate = "#" & util.DsStrField(dtblMonthEx, iCntr, "Exercise_Date") & "#"
                ' The link color comes from the row's Calendar_Color value through
                ' extype.SetColorValue.
                objMonth.LinkColor = extype.SetColorValue(util.DsIntField(dtblMonthEx, iCntr, "Calendar_Color"))
                ' Only current-month links get the light blue button color, which marks them apart
                ' from the neighboring months' days.
                If bCurrentMonth = True Then objMonth.ButtonColor = Color.LightBlue

                ' Rows with both distance columns filled show distance and time. Other rows show
                ' the time alone.
                If dtblMonthEx.Rows(iCntr).IsNull("Miles") = False And dtblMonthEx.Rows(iCntr).IsNull("Kilometers") = False Then
                    If users.Distance_Is_Miles = True Then
                        fMiles = util.DsFltField(dtblMonthEx, iCntr, "Miles")
                    Else
                        fMiles = util.DsFltField(dtblMonthEx, iCntr, "Kilometers")
                    End If

                    ' For example, 6.2 miles gives 6.2M- followed by the Exercise_Time text. The
                    ' ##.# format drops a leading zero, so 0.5 shows as .5.
                    objMonth.LinkText = Format(fMiles, "##.#") & IIf(users.Distance_Is_Miles = True, "M", "K") & "-" & util.DsStrField(dtblMonthEx, iCntr, "Exercise_Time")


                    'Add up monthly totals
                    If util.DsIntField(dtblMonthEx, iCntr, "Exercise_Type_ID") = iExTypeID_ForTotals Then
                        fMonthlyDistance += fMiles
                        fMonthlyMinutes += util.DsStrField(dtblMonthEx, iCntr, "Exercise_Minutes")
                        iNumRuns += 1
                    End If

                Else
                    'Because we may have a distance field hidden from the users view, we always use minutes instead
                    objMonth.LinkText = util.DsStrField(dtblMonthEx, iCntr, "Exercise_Time")
                    'Add up monthly totals - used for workouts that may not have an exType that calculates distance
                    If util.DsIntField(dtblMonthEx, iCntr, "Exercise_Type_ID") = iExTypeID_ForTotals Then
                        ' Rows without distance still count toward the minutes and the number of
                        ' exercises.
                        fMonthlyMinutes += util.DsStrField(dtblMonthEx, iCntr, "Exercise_Minutes")
                        iNumRuns += 1
                    End If
                End If

                arrMonthEx.Add(objMonth)
            Next iCntr

        Catch ex As Exception
            Throw New Exception("frmCalendar.AddExerciseDataToArray->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the month and year total labels for the totals type. The month figures come from the
    ''' caller; the year figures come ByRef from rpt.GetYearTotals for the year of dtCurrentDate.
    ''' </summary>
    Private Sub AddMonthYearTotals(ByVal fMonthDist As Double, ByVal fMonthMinutes As Double, ByVal iMonthRuns As Integer, ByVal iMonthWeeks As Integer, ByVal dtCurrentDate As Date)
        Try
            Dim fYearDist As Double
            Dim fYearMin As Double
            Dim iYearRuns As Integer
            Dim iYearWeeks As Integer
            Dim sCalculation As String = "Pace"
            Const sEquals As String = "="

            ' Same pace-or-speed choice as AddWeekLabel, based on the totals type held by extype.
            If extype.Calculate_Pace = False Then
                If users.Distance_Is_Miles = True Then
                    sCalculation = "MPH"
                Else
                    sCalculation = "KPH"
                End If
            End If

            ' For the month containing today, weekly averages use the weeks elapsed so far instead
            ' of the label count from GetWeeklyData. On the 10th, 10 / 7 = 1.43 rounds up to 2
            ' weeks.
            If dtCurrentDate.Month = Now.Month And dtCurrentDate.Year = Now.Year Then
                iMonthWeeks = Math.Ceiling(Now.Day / 7)
            End If

            ' Year totals are fetched for the totals type in the user's unit. The year's week
            ' count comes back from rpt as well.
            rpt.GetYearTotals(dtCurrentDate, iExTypeID_ForTotals, users.Distance_Is_Miles, fYearDist, fYearMin, iYearRuns, iYearWeeks)

            If extype.Inc_Distance = True Then
                ' Seven lines: total distance, time, count, average distance (0 when there are no
                ' exercises), average time, average speed or pace over the month's total time and
                ' distance, and distance per week.
                lblMonthTotals.Text = sDistLabel & sEquals & fMonthDist & vbNewLine & _
                                      "Time" & sEquals & util.MinutesToString(fMonthMinutes) & vbNewLine & _
                                      "Num Exercises" & sEquals & iMonthRuns & vbNewLine & _
                                      "Avg " & sDistLabel & sEquals & IIf(iMonthRuns > 0, Format(fMonthDist / iMonthRuns, "###0.00"), "0") & vbNewLine & _
                                      "Avg Time" & sEquals & util.MinutesToString(fMonthMinutes / iMonthRuns) & vbNewLine & _
                                      "Avg " & sCalculation & sEquals & IIf(extype.Calculate_Pace = False, util.GetMPH(util.MinutesToString(fMonthMinutes), fMonthDist), util.GetPace(util.MinutesToString(fMonthMinutes), fMonthDist)) & vbNewLine & _
                                      "Avg Weekly " & sDistLabel & sEquals & Format(fMonthDist / iMonthWeeks, "###0.00")

                lblYearTotals.Text = sDistLabel & sEquals & fYearDist & vbNewLine & _
                                     "Time" & sEquals & util.MinutesToString(fYearMin) & vbNewLine & _
                                     "Num Exercises" & sEquals & iYearRuns & vbNewLine & _
                                     "Avg " & sDistLabel & sEquals & IIf(iYearRuns > 0, Format(fYearDist / iYearRuns, "###0.00"), "0") & vbNewLine & _
                                     "Avg Time" & sEquals & util.MinutesToString(fYearMin / iYearRuns) & vbNewLine & _
                                     "Avg " & sCalculation & sEquals & IIf(extype.Calculate_Pace = False, util.GetMPH(util.MinutesToString(fYearMin), fYearDist), util.GetPace(util.MinutesToString(fYearMin), fYearDist)) & vbNewLine & _
                                     "Avg Weekly " & sDistLabel & sEquals & Format(fYearDist / iYearWeeks, "###0.00")
            Else
                ' Without distance, only time, count and average time are shown.
                lblMonthTotals.Text = "Time" & sEquals & _
                                      util.MinutesToString(fMonthMinutes) & vbNewLine & _
                                      "Num Exercises" & sEquals & iMonthRuns & vbNewLine & _
                                      "Avg Time" & sEquals & _
                                      util.MinutesToString(fMonthMinutes / iMonthRuns)

                lblYearTotals.Text = "Time" & sEquals & _
                                     util.MinutesToString(fYearMin) & vbNewLine & _
                                     "Num Exercises" & sEquals & iYearRuns & vbNewLine & _
                                     "Avg Time" & sEquals & _
                                     util.MinutesToString(fYearMin / iYearRuns)
            End If
        Catch Ex As Exception
            Throw New Exception("AddMonthYearTotals->" & Ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Removes every form control whose name begins with sControlName, so AddWeekLabel creates
    ''' fresh labels on its next call. The controls are copied into an array first, because removing
    ''' from Me.Controls while indexing into it would shift the remaining indexes and skip controls.
    ''' </summary>
    Private Sub ClearCalendar()
        Try
            Dim iCntr, iNumControls As Integer
            Dim ctlArray() As Control = Nothing

            iNumControls = Me.Controls.Count

            For iCntr = 0 To iNumControls - 1
                ReDim Preserve ctlArray(iCntr)

                'Copy each of the controls into our array
                ctlArray(iCntr) = Me.Controls.Item(iCntr)
            Next iCntr

            'Now delete each WelvavelCtrl
            For iCntr = 0 To ctlArray.Length - 1
                ' Mid from position 1 takes the first prefix-length characters of the name, so a
                ' shorter name cannot match.
                If Mid(ctlArray(iCntr).Name, 1, sControlName.Length) = sControlName Then
                    Me.Controls.Remove(ctlArray(iCntr))
                End If
            Next iCntr


        Catch Ex As Exception
            Throw New Exception("ClearCalendar->" & Ex.Message, Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills cbUser and hashUsers with the users from clsUsers.GetUsers and selects the first one.
    ''' With no users, a warning dialog offers to open the users form. On Yes, the method calls
    ''' itself, which repeats until a user exists or the answer is not Yes.
    ''' </summary>
    Private Sub LoadUsers()
        Try
            Dim dsUsers As New DataSet

            dsUsers = users.GetUsers(True)

            If dsUsers.Tables(0).Rows.Count > 0 Then
                util.FillComboBox(cbUser, dsUsers, hashUsers, "User_Name", "User_ID")
            Else
                Dim frmWarn As New frmNoUserWarning
                If frmWarn.ShowDialog = Windows.Forms.DialogResult.Yes Then
                    'Display User Form
                    Dim frmUser As New frmUsers
                    frmUser.ShowDialog()

                    'Reload form dataset
                    LoadUsers()
                    ' The recursive call has already done the selection, so this call stops here
                    ' instead of selecting again.
                    Exit Sub
                End If
            End If

            'Select the first user
            If cbUser.Items.Count > 0 Then
                ' Setting the index raises cbUser_SelectedIndexChanged when the selection changes,
                ' which loads the user's settings and exercise types. With an empty list nothing
                ' is selected, and iUserID stays -1.
                cbUser.SelectedIndex = 0
            End If

        Catch Ex As Exception
            Throw New Exception("frmCalendar.LoadUsers->" & Ex.Message, Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds cbExerciseTypes and a new hashExTypes from the active, non-excluded types, then
    ''' selects the user's saved totals type.
    ''' </summary>
    Private Sub LoadExerciseTypes()
        Try
            Dim dsExerciseTypes As New DataSet
            cbExerciseTypes.Items.Clear()
            hashExTypes = New Hashtable

            dsExerciseTypes = extype.GetExerciseTypes(True, False) 'Get only active Exercise Types AND not the excluded Exercise Types

            util.FillComboBox(cbExerciseTypes, dsExerciseTypes, hashExTypes, "Exercise_Type", "Exercise_Type_ID")
            ' Runs after the fill, so the saved type can be found among the items.
            GetCalTotalExType()

        Catch Ex As Exception
            Throw New Exception("frmCalendar.LoadExerciseTypes->" & Ex.Message, Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the selected user's ID on every helper object first, because the type list, the
    ''' preferences and the unit are all read through them.
    ''' </summary>
    Private Sub cbUser_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbUser.SelectedIndexChanged
        Try
            'Get User ID from Hash
            iUserID = hashUsers(cbUser.Text)

            'Set User ID on Reports class
            rpt.User_ID = iUserID
            'Set User ID on Preferences class
            userprefs.User_ID = iUserID
            'Set User ID on ExerciseType class
            extype.User_ID = iUserID

            'Get User ID from Users class
            users.User_ID = iUserID
            users.GetUser()

            ' This unit word is used in the week and month labels.
            If users.Distance_Is_Miles = True Then
                sDistLabel = "Miles"
            Else
                sDistLabel = "Kilometers"
            End If

            ' Types are loaded first, then SetupCalendar applies the new user's colors. The
            ' calendar is rebuilt and reread only after the first load, since frmCalendar_Load
            ' does that itself.
            LoadExerciseTypes()
            SetupCalendar()
            If bCalendarLoaded = True Then
                CtrlCalendar1.LoadControl()
                CtrlCalendar1.BuildCalendar()
                GetExerciseData()
            End If

            'Turn off form controls since change in USer
            cmdEdit.Enabled = False
        Catch Ex As Exception
            Dim ErrHand As New clsErrorHandler
            notify.ErrorNotification("Problem with form.", ErrHand.InsertError("frmCalendar.cbUser_SelectedIndexChanged->" & Ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the saved totals type, loads it into extype and selects the combo item with the same
    ''' name. Items.IndexOf returns -1 when the name is absent, which leaves the combo with no
    ''' selection. extype keeps this type, and AddWeekLabel and AddMonthYearTotals read its distance
    ''' and pace flags.
    ''' </summary>
    Private Sub GetCalTotalExType()
        Try
            'Get pref
            iExTypeID_ForTotals = userprefs.GetCalendarTotalPref

            'Get exercise type object
            extype.Exercise_Type_ID = iExTypeID_ForTotals
            extype.GetExerciseType()

            ' When the index changes, this raises cbExerciseTypes_SelectedIndexChanged, which sets
            ' iExTypeID_ForTotals again from the combo text.
            cbExerciseTypes.SelectedIndex = cbExerciseTypes.Items.IndexOf(extype.Exercise_Type)

        Catch Ex As Exception
            Throw New Exception("frmCalendar.GetCalTotalExType->" & Ex.Message, Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Exercise types are loaded through the user selection, so only users are loaded here. The
    ''' ready flag is set only when that returns without an exception.
    ''' </summary>
    Private Sub FillComboBoxes()
        Try
            LoadUsers()
            bReadyToBuildCalendar = True
        Catch Ex As Exception
            Throw New Exception("frmCalendar.FillComboBoxes->" & Ex.Message, Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Requires a user. The type list is reloaded only when the dialog reports a change, and the
    ''' reload reselects the saved totals type, replacing any unsaved combo choice.
    ''' </summary>
    Private Sub AddEditExerciseTypesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddEditExerciseTypesToolStripMenuItem.Click
        Try
            Dim frmExTypes As New frmExerciseTypes
            'Load User Value
            If iUserID <> -1 Then
                frmExTypes.User_ID = iUserID
                frmExTypes.ShowDialog()

                'Check if there was a change and the combobox needs to be reloaded
                If frmExTypes.ExerciseChanged Then
                    LoadExerciseTypes()
                End If
            Else
                notify.WarningNotification("You must enter a User before accessing this form!", "Enter User")
            End If

        Catch Ex As Exception
            Dim ErrHand As New clsErrorHandler
            notify.ErrorNotification("Could not open form.", ErrHand.InsertError("frmCalendar.AddEditExerciseTypesToolStripMenuItem_Click->" & Ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the users form without requiring a user.
    ''' </summary>
    Private Sub AddEditUsersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddEditUsersToolStripMenuItem.Click
        Try
            Dim frmUser As New frmUsers
            frmUser.ShowDialog()

            'Check if change was made and then reload combobox
            If CBool(frmUser.UsersChanged) = True Then
                ' The selected name is kept so it can be set back after LoadUsers selects the
                ' first user. The text is set back when FindStringExact for that name does not
                ' return 0.
                Dim sSelectedUser As String = cbUser.Text

                'Reload form dataset
                LoadUsers()

                If cbUser.FindStringExact(sSelectedUser) <> 0 Then
                    cbUser.Text = sSelectedUser
                End If
            End If
        Catch Ex As Exception
            Dim ErrHand As New clsErrorHandler
            notify.ErrorNotification("Could not open form.", ErrHand.InsertError("frmCalendar.AddEditUsersToolStripMenuItem_Click->" & Ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' The workout types, equipment and courses menus each pass the user ID to their form and open
    ''' it modally, without refreshing the calendar afterward. Without a user, only a warning is
    ''' shown.
    ''' </summary>
    Private Sub AddEditWorkoutTypesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddEditWorkoutTypesToolStripMenuItem.Click
        Try
            Dim frmWorkType As New frmWorkoutTypes
            If iUserID <> -1 Then
                frmWorkType.User_ID = iUserID
                frmWorkType.ShowDialog()
            Else
                notify.WarningNotification("You must enter a User before accessing this form!", "Enter User")
            End If
        Catch Ex As Exception
            Dim ErrHand As New clsErrorHandler
            notify.ErrorNotification("Could not open form.", ErrHand.InsertError("frmCalendar.AddEditWorkoutTypesToolStripMenuItem_Click->" & Ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the workout types menu.
    ''' </summary>
    Private Sub AddEditEquipmentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddEditEquipmentToolStripMenuItem.Click
        Try
            Dim frmEquip As New frmEquipment
            If iUserID <> -1 Then
                frmEquip.User_ID = iUserID
                frmEquip.ShowDialog()
            Else
                notify.WarningNotification("You must enter a User before accessing this form!", "Enter User")
            End If
        Catch Ex As Exception
            Dim ErrHand As New clsErrorHandler
            notify.ErrorNotification("Could not open form.", ErrHand.InsertError("AddEditEquipmentToolStripMenuItem_Click->" & Ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the workout types menu.
    ''' </summary>
    Private Sub AddEditCoursesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddEditCoursesToolStripMenuItem.Click
        Try
            Dim frmCourses As New frmCourses
            If iUserID <> -1 Then
                frmCourses.User_ID = iUserID
                frmCourses.ShowDialog()
            Else
                notify.WarningNotification("You must enter a User before accessing this form!", "Enter User")
            End If
        Catch Ex As Exception
            Dim ErrHand As New clsErrorHandler
            notify.ErrorNotification("Could not open form.", ErrHand.InsertError("AddEditCoursesToolStripMenuItem_Click->" & Ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the exercise form on the record last shown by a link click. The calendar is reread
    ''' only if the record was updated or deleted, and a delete disables the button because the
    ''' stored ID no longer has a record.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Try
            'Open Exercise Form to add exercise
            Dim frmEx As New frmAddExercise

            'Load User Value
            If txtExerciseID.Text <> "" Then
                frmEx.Exercise_ID = CInt(txtExerciseID.Text)
                frmEx.ShowDialog()

                'Check if the data needs to be updated on the Calendar Control
                If frmEx.RecordUpdated Or frmEx.RecordDeleted Then
                    'Refresh form/Calendar Control
                    GetExerciseData()
                    If frmEx.RecordDeleted Then cmdEdit.Enabled = False
                End If
            Else
                notify.WarningNotification("No Exercise Selected.", "Missing Data Values")
            End If
        Catch Ex As Exception
            Dim ErrHand As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", ErrHand.InsertError("frmCalendar.cmdEdit_Click->" & Ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Changing the totals type reloads extype, whose flags decide the distance and pace lines. The
    ''' week labels and the month and year totals are then recomputed from the rows already read,
    ''' without a new query.
    ''' </summary>
    Private Sub cbExerciseTypes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbExerciseTypes.SelectedIndexChanged
        Try
            'Get the Exercise Type ID
            iExTypeID_ForTotals = hashExTypes(cbExerciseTypes.Text)
            'Store the Exercise Type ID on the Exercise Type object
            extype.Exercise_Type_ID = iExTypeID_ForTotals
            extype.GetExerciseType()

            If bCalendarLoaded = True Then
                GetExerciseDataForMonth(True)
            End If
        Catch Ex As Exception
            Dim ErrHand As New clsErrorHandler
            notify.ErrorNotification("Could not get totals for exercise.", ErrHand.InsertError("frmCalendar.cbExerciseTypes_SelectedIndexChanged->" & Ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Stores the ID of the combo's current type as the user's preference. GetCalTotalExType reads
    ''' it back whenever exercise types are loaded.
    ''' </summary>
    Private Sub cmdSaveExTypeForTotals_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles cmdSaveExTypeForTotals.LinkClicked
        Try
            'Save Preference as Default ExType for Totals
            If cbExerciseTypes.Text <> "" Then
                userprefs.SetCalendarTotalPref(hashExTypes(cbExerciseTypes.Text))
                notify.SuccessNotification("Exercise Type was saved as default!", "Success")
            Else
                notify.WarningNotification("No Exercise Type value selected.", "Missing Data Values")
            End If
        Catch Ex As Exception
            Dim ErrHand As New clsErrorHandler
            notify.ErrorNotification("Could not save preference.", ErrHand.InsertError("frmCalendar.cmdSaveExTypeForTotals_LinkClicked->" & Ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' The report button and the text report menu both go through OpenTextReport, which rethrows so
    ''' that the handler can show the error.
    ''' </summary>
    Private Sub cmdRpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRpt.Click
        Try
            OpenTextReport()
        Catch Ex As Exception
            Dim ErrHand As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", ErrHand.InsertError("frmCalendar.cmdRpt_Click->" & Ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Errors here are shown in a message box instead of being stored through clsErrorHandler.
    ''' </summary>
    Private Sub cmdZedGraph_Click(sender As System.Object, e As System.EventArgs) Handles cmdZedGraph.Click
        Try
            OpenGraphReport()
        Catch Ex As Exception
            MsgBox("cmdZedGraph_Click->" & Ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Requires a user. On OK, the dialog's colors go straight to the control and it is rebuilt.
    ''' SetupCalendar reads the colors from userprefs again on the next user change.
    ''' </summary>
    Private Sub UserPreferencesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserPreferencesToolStripMenuItem1.Click
        Try
            Dim frmUserPref As New frmUserPrefs

            'Load User Value
            If iUserID <> -1 Then
                frmUserPref.User_ID = iUserID

                If frmUserPref.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    CtrlCalendar1.CalendarForeColor = frmUserPref.CalendarForeColor
                    CtrlCalendar1.CalendarBackColor = frmUserPref.CalendarBackColor
                    CtrlCalendar1.BuildCalendar()
                End If
            Else
                notify.WarningNotification("You must enter a User before accessing this form!", "Enter User")
            End If
        Catch Ex As Exception
            Dim errhand As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", errhand.InsertError("frmCalendar.UserPreferencesToolStripMenuItem1_Click->" & Ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' The equipment report gets the type currently selected in the totals combo, looked up by name
    ''' in hashExTypes.
    ''' </summary>
    Private Sub EquipmentReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EquipmentReportToolStripMenuItem.Click
        Try
            Dim frmEquipRpt As New frmEquipmentRpt

            If iUserID <> -1 Then
                frmEquipRpt.User_ID = iUserID
                frmEquipRpt.Exercise_Type_ID = hashExTypes(cbExerciseTypes.Text)
                frmEquipRpt.ShowDialog()
            Else
                notify.WarningNotification("You must enter a User before accessing this form!", "Enter User")
            End If
        Catch Ex As Exception
            Dim errhand As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", errhand.InsertError("frmCalendar.EquipmentReportToolStripMenuItem_Click->" & Ex.Message), "Program Error")
        End Try
    End Sub

    Private Sub TextReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextReportToolStripMenuItem.Click
        Try
            OpenTextReport()
        Catch Ex As Exception
            Dim errhand As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", errhand.InsertError("frmCalendar.TextReportToolStripMenuItem_Click->" & Ex.Message), "Program Error")
        End Try
    End Sub

    Private Sub GraphicReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphicReportToolStripMenuItem.Click
        Try
            OpenGraphReport()
        Catch Ex As Exception
            Dim errhand As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", errhand.InsertError("frmCalendar.GraphicReportToolStripMenuItem_Click->" & Ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Passes the totals combo's type and the user ID; without a user, only a warning is shown.
    ''' Errors are rethrown with a prefix for the calling handler.
    ''' </summary>
    Private Sub OpenTextReport()
        Try
            Dim frmGraphrpt As New frmTextRpt

            If iUserID <> -1 Then
                frmGraphrpt.Exercise_Type_ID = hashExTypes(cbExerciseTypes.Text)
                frmGraphrpt.User_ID = iUserID
                frmGraphrpt.ShowDialog()
            Else
                notify.WarningNotification("You must enter a User before accessing this form!", "Enter User")
            End If
        Catch Ex As Exception
            Throw New Exception("frmCalendar.OpenTextReport->" & Ex.Message, Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Graph counterpart of OpenTextReport, reached from the graph button and the graphic report
    ''' menu.
    ''' </summary>
    Private Sub OpenGraphReport()
        Try
            Dim frmGraphrpt As New frmZedGraphRpt

            If iUserID <> -1 Then
                frmGraphrpt.Exercise_Type_ID = hashExTypes(cbExerciseTypes.Text)
                frmGraphrpt.User_ID = iUserID
                frmGraphrpt.ShowDialog()
            Else
                notify.WarningNotification("You must enter a User before accessing this form!", "Enter User")
            End If
        Catch Ex As Exception
            Throw New Exception("frmCalendar.OpenGraphReport->" & Ex.Message, Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens without requiring a user and passes the unit preference held by the users object.
    ''' </summary>
    Private Sub PaceCalculatorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PaceCalculatorToolStripMenuItem.Click
        Try
            Dim frmPace As New frmPaceCalc

            frmPace.DistanceIsMiles = users.Distance_Is_Miles

            'Open form
            frmPace.ShowDialog()
        Catch Ex As Exception
            Dim errhand As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", errhand.InsertError("frmCalendar.PaceCalculatorToolStripMenuItem_Click->" & Ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Requires a user, like the other per-user forms.
    ''' </summary>
    Private Sub AddWeightToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddWeightToolStripMenuItem.Click
        Try
            Dim frmWg As New frmWeight

            'Load User Value
            If iUserID <> -1 Then
                frmWg.User_ID = iUserID
                frmWg.ShowDialog()
            Else
                notify.WarningNotification("You must enter a User before accessing this form!", "Enter User")
            End If

        Catch Ex As Exception
            Dim errhand As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", errhand.InsertError("frmCalendar.AddWeightToolStripMenuItem_Click->" & Ex.Message), "Program Error")
        End Try

    End Sub

    ''' <summary>
    ''' Requires a user. The report form receives only the user ID.
    ''' </summary>
    Private Sub WeightReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WeightReportToolStripMenuItem.Click
        Try
            Dim frmWgRpt As New frmWeightRpt

            If iUserID <> -1 Then
                frmWgRpt.User_ID = iUserID
                frmWgRpt.ShowDialog()
            Else
                notify.WarningNotification("You must enter a User before accessing this form!", "Enter User")
            End If
        Catch Ex As Exception
            Dim errhand As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", errhand.InsertError("frmCalendar.AddWeightReportToolStripMenuItem_Click->" & Ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Opens without requiring a user. After a restore, both combos are reloaded. LoadUsers selects
    ''' the first user, and if the selection changes, its handler rereads the calendar.
    ''' </summary>
    Private Sub BackupRestoreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackupRestoreToolStripMenuItem.Click
        Try
            Dim frmBack As New frmBackup

            frmBack.ShowDialog()

            'See if files were restored and if so, reload the combo boxes
            If frmBack.FilesRestored = True Then
                LoadUsers()
                LoadExerciseTypes()
            End If
        Catch Ex As Exception
            Dim errhand As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", errhand.InsertError("frmCalendar.BackupRestoreToolStripMenuItem_Click->" & Ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Shown with Show rather than ShowDialog, so the help window stays open while the calendar is
    ''' in use.
    ''' </summary>
    Private Sub HowDoIToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HowDoIToolStripMenuItem.Click
        'Open form
        Try
            Dim frmHelp As New frmHelpViewer

            frmHelp.Show()
        Catch Ex As Exception
            Dim errhand As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", errhand.InsertError("frmCalendar.HowDoIToolStripMenuItem_Click->" & Ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Shown modally, and nothing on the calendar changes afterward.
    ''' </summary>
    Private Sub AboutExerciseLog2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutExerciseLog2ToolStripMenuItem.Click
        Try
            Dim frmAbout As New frmAboutBox

            frmAbout.ShowDialog()
        Catch Ex As Exception
            Dim errhand As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", errhand.InsertError("frmCalendar.AboutExerciseLog2ToolStripMenuItem_Click->" & Ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' The tooltip text is set on every hover, and any exception is discarded.
    ''' </summary>
    Private Sub cmdSaveExTypeForTotals_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSaveExTypeForTotals.MouseHover
        Try
            myToolTip.SetToolTip(cmdSaveExTypeForTotals, "Select this to save the current exercise as the default for totals.")
        Catch Ex As Exception
            Ex = Nothing
        End Try
    End Sub

End Class
