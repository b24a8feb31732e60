Option Explicit On

Imports System.Data.OleDb

''' <summary>
''' This is the report form. The caller sets User_ID, which is required, and may set
''' Exercise_Type_ID before showing it. The grid columns are rebuilt on every run from the chosen
''' report type and the exercise type's flags.
''' </summary>
Public Class frmTextRpt

#Region " Member Variables "

    ''' <summary>
    ''' rpt lives as long as the form. ExtraQueryCriteria set from the criteria dialog applies to
    ''' every later run until ClearCriteria empties it.
    ''' </summary>
    Private rpt As clsReports
    Private util As clsUtilityLib

    'user and display vars
    Private iExTypeID As Integer = -1
    ''' <summary>
    ''' -1 marks an ID as not set. Load, FillTotalsArrayForExType, FillExTypeComboBox and CreateRpt
    ''' all test for it.
    ''' </summary>
    Private iUserID As Integer = -1

    'exercise type of the report
    Private extype As clsExercise_Types


    Private notify As clsNotify
    ''' <summary>
    ''' This maps each combo display text to its Exercise_Type_ID. It is passed to util.FillComboBox
    ''' along with the text and ID column names.
    ''' </summary>
    Private hashExercises As Hashtable    'to hold exercises/exercise_type_ids for the combobox
    Private user As New clsUsers

    'report helper vars
    Private arrTotalFields As ArrayList    'list of all user-definable total fields

#End Region

#Region " Form Operation "
    Private Sub frmTextRpt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '******************************************************
        'Purpose: Loads the form
        'Parameters: called from a Handles
        'Returns: nothing directly, but sets up the form for usage
        'Date created: 3.17.05
        'Date last modified: 8.31.06
        '******************************************************


        Try
            ' These objects are created first because filling the combo below fires
            ' SelectedIndexChanged, which uses rpt, notify, util and extype.
            rpt = New clsReports
            util = New clsUtilityLib
            notify = New clsNotify
            extype = New clsExercise_Types

            'set captions
            If iUserID <> -1 Then
                ' The title uses the user record loaded when User_ID was set, so User_ID must be
                ' assigned before the form is shown.
                Me.Text = "Exercise Report (" & user.User_Name & ")"
            Else
                Throw New Exception("Program Error! No user ID passed into the form.")
            End If
            'set fallback as default
            txtFallback.Text = "7"

            ShowOrHideDateRange()

            ' The title check above throws before this point when no user was set. In that case
            ' the form still opens, without totals or a filled combo.
            FillTotalsArrayForExType()

            'set visibility of Ex fields
            ShowFieldsForRptType()

            'fill combo
            FillExTypeComboBox()

        Catch excep As Exception
            Dim ehandler As New clsErrorHandler
            notify.ErrorNotification("Could not load form.", _
            ehandler.InsertError("frmTextRpt.frmTextRpt_Load->" & excep.Message), _
            "Program Error")
        End Try
    End Sub

    Private Sub FillTotalsArrayForExType()
        '******************************************************
        'Purpose: Fills arrTotalFields totals array
        'Parameters: Exercise_Type_ID
        'Returns: Nothing directly, but fills arrTotalFields 
        'with all the user fields for the given Exercise_Type_ID
        'Date created: 10.03.06
        'Date last modified: 10.03.06
        '******************************************************
        Dim fld As Field_Def
        Dim l As Integer

        Try
            ' This is reset first so a previous type's field names never carry over, even on the
            ' warning path below.
            arrTotalFields = New ArrayList

            'make sure key values exist
            If iExTypeID <> -1 Then
                ' extype is shared state. Column setup, captions and row filling all read
                ' Inc_Distance, Calculate_Pace, Inc_Courses, Inc_Workout_Types and UserFields from
                ' it, so it must be reloaded whenever iExTypeID changes.
                extype.Exercise_Type_ID = iExTypeID
                extype.GetExerciseType()

                For l = 0 To extype.UserFields.Count - 1
                    fld = CType(extype.UserFields(l), Field_Def)

                    ' Every user field of the type is listed. Whether a field prints as a total is
                    ' decided by the hashtable in CreateRpt.
                    arrTotalFields.Add(fld.FieldName)
                Next
            Else
                notify.WarningNotification("No Exercise Type was passed in to the form.", _
                "Missing Data Values")
            End If

        Catch excep As Exception
            Throw New Exception("frmTextRpt.FillTotalsArrayForExType->" & excep.Message, excep)
        End Try
    End Sub

#End Region

#Region " Report Runners "

    Private Sub cmdCreateRpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreateRpt.Click
        '******************************************************
        'Purpose: creates the report when the button is clicked
        'Parameters: called from a Handles
        'Returns: nothing
        '******************************************************
        Try
            CreateRpt()
        Catch excep As Exception
            Dim ehandler As New clsErrorHandler
            notify.ErrorNotification("Could not create report.", _
            ehandler.InsertError("frmTextRpt.cmdCreateRpt_Click->" & excep.Message), _
            "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' A run fetches data and totals first, then builds captions, then columns, then rows. The
    ''' columns and the row writers both read the report radios and extype, so they must agree
    ''' within one run.
    ''' </summary>
    Private Sub CreateRpt()
        '**********************************************************
        'Purpose: creates the selected report and shows its totals
        'Parameters: none
        'Returns: nothing
        'Date created: 6.4.04
        'Date last modified: 8.31.06
        '*********************************************************
        Dim bOneOrMoreTotalsPrinted As Boolean
        Dim dtStart As DateTime, dtEnd As DateTime
        Dim dtblRpt As DataTable               'table to hold the report DataTable
        Dim dblTotalDistance As Double, dblTotalMinutes As Double, dblAvgDist As Double
        Dim htTotalUserFields As Hashtable     'user total fields go in here
        Dim l As Integer, x As Integer, iNumExercises As Integer, strAvgTime As String
        Dim strDistMeasurement As String, strTotalTime As String
        Dim strSummaryPeriod As String
        Dim iTotalOnCurRow As Integer            'holds the number of totals that have been printed per row on the current row
        Dim strCaptionForEmptyTotals As String   'holds text for any empty totals that appear in the caption

        Try
            dtblRpt = New DataTable
            ' Only full and competition reports replace this with a table seeded with a zero for
            ' every user field. For monthly and weekly reports it stays empty, so the user totals
            ' loop below prints nothing and the User Averages block is skipped.
            htTotalUserFields = New Hashtable    'holds the totals for this report for each user field
            strDistMeasurement = ""
            strTotalTime = ""
            strSummaryPeriod = ""
            strCaptionForEmptyTotals = ""
            bOneOrMoreTotalsPrinted = False      'used to control the display of the empty total line
            iTotalOnCurRow = 0                   'used to control when a linebreak occurs

            'set up the datagridview for use
            dgvRpt.Columns.Clear()
            ' The grid is emptied before the ID check, so an early return or a failed run leaves
            ' an empty grid rather than the previous report.
            dgvRpt.Rows.Clear()

            'fail fast if exercise type ID or user ID have not been set
            If iUserID = -1 Or iExTypeID = -1 Then
                notify.WarningNotification("Program Error! Missing User_ID or Exercise_Type_ID.", _
                "Missing Data Values")
                Return
            End If

            'set up report info as entered on the form

            'CHECK FOR DATE INFORMATION
            'SET LIMITBYDATE, BEGINDATE, AND ENDDATE PARMS
            If rdoNoDateSel.Checked = False Then
                'find the type of date limit and set the dates accordingly
                GetDateRange(dtStart, dtEnd)

                rpt.LimitByDate = True
                rpt.BeginDate = dtStart
                rpt.EndDate = dtEnd
            Else
                'no date selection, so do not limit by date
                rpt.LimitByDate = False
            End If

            rpt.Exercise_Type_ID = iExTypeID
            rpt.User_ID = iUserID

            'FIRST, GET DATA TABLE AND TOTALS FOR REPORT
            'MUST DO THIS BECAUSE USER FIELD LIST IS CONTROLLED
            'BY THE CONTENTS OF THE TOTALS
            'get appropriate data table for report
            If rdoFullRpt.Checked Then
                'get full report and totals
                htTotalUserFields = GetUserTotalItems()
                dtblRpt = rpt.GetFullRpt(iNumExercises, dblTotalMinutes, dblTotalDistance, htTotalUserFields)

            ElseIf rdoSummaryRpt.Checked Then
                'get summary report and monthly totals
                dtblRpt = rpt.GetSummaryRpt(iNumExercises, dblTotalMinutes, dblTotalDistance)

                'set caption type for grouping
                strSummaryPeriod = "Monthly Averages"

            ElseIf rdoWeeklyRpt.Checked Then
                'get weekly report and totals
                dtblRpt = rpt.GetWeeklyRpt(iNumExercises, dblTotalMinutes, dblTotalDistance)

                'set caption type for grouping
                strSummaryPeriod = "Weekly Averages"
            ElseIf rdoRaceRpt.Checked Then
                htTotalUserFields = GetUserTotalItems()

                dtblRpt = rpt.GetRaceRpt(iNumExercises, dblTotalMinutes, dblTotalDistance, htTotalUserFields)
            End If


            'SECOND, SET CAPTIONS
            'VARIABLES ARE SET AFTER THE DATA TABLE IS RETURNED
            'THIS AVOIDS MULTIPLE EXECUTIONS OF THE REPORT
            strTotalTime = util.MinutesToString(dblTotalMinutes)


            'set the caption for the table
            lblTotals.Text = "Report Totals -> "
            ' For the rate caption below, Mid(strDistMeasurement, 1, 1) takes the first letter of
            ' Miles or Kilometers, giving MPH= or KPH=.
            If extype.Inc_Distance Then
                'distance

                strDistMeasurement = IIf(user.Distance_Is_Miles, "Miles", "Kilometers")


                'add the measure set in the user settings
                lblTotals.Text &= IIf(user.Distance_Is_Miles, "Miles=", "Kilometers=")

                ' The total distance is printed unrounded, unlike the averages, which go through
                ' Format.
                lblTotals.Text &= dblTotalDistance & " Time=" & strTotalTime

                'add pace or AvgPH caption depending on what option has been set by user
                lblTotals.Text &= IIf(extype.Calculate_Pace, " Pace=", " " & Mid(strDistMeasurement, 1, 1) & "PH=")

                'add pace or AvgPH depending on what option has been set by user
                lblTotals.Text &= IIf(extype.Calculate_Pace, util.GetPace(strTotalTime, dblTotalDistance), util.GetMPH(strTotalTime, dblTotalDistance))

                'add exercises dist and time
                lblTotals.Text &= vbCrLf & _
                                  "                 "
                lblTotals.Text &= "Exercises=" & iNumExercises
                ' "##.##" rounds to two places and shows no leading zero, so 0.5 appears as .5.
                lblTotals.Text &= " Avg " & strDistMeasurement & "=" & Format(dblTotalDistance / Math.Max(iNumExercises, 1), "##.##")
                lblTotals.Text &= " Avg Time=" & util.MinutesToString(dblTotalMinutes / iNumExercises)

                'add total averages per time period
                If rdoSummaryRpt.Checked Or rdoWeeklyRpt.Checked Then
                    'find number of periods (months/weeks); a report with no rows counts as one
                    x = Math.Max(dtblRpt.Rows.Count, 1)

                    lblTotals.Text &= vbCrLf & _
                                  "                 "
                    lblTotals.Text &= "----- " & strSummaryPeriod & " -----"

                    'calc dist average
                    lblTotals.Text &= vbCrLf & _
                                  "                 "

                    ' x is the number of rows returned, so each returned month or week counts as
                    ' one period. For example, 60 miles over 4 rows gives 15 per period.
                    dblAvgDist = dblTotalDistance / x

                    'setup for caption
                    lblTotals.Text &= (IIf(user.Distance_Is_Miles, "Miles=", "Kilometers=") & Format(dblAvgDist, "##.##"))

                    'add average time in words
                    strAvgTime = util.MinutesToString(dblTotalMinutes / x)

                    'setup for caption
                    lblTotals.Text &= " Time=" & strAvgTime

                    'add number of exercises per period
                    lblTotals.Text &= " Exercises=" & Format(iNumExercises / x, "##.##")

                End If

            Else
                'NO distance

                'add exercises and non-distance time details
                lblTotals.Text &= ("Time=" & strTotalTime)

                lblTotals.Text &= (" Exercises=" & iNumExercises)
                ' Avg Time is total minutes over exercises: 90 minutes over 3 exercises gives 30
                ' before MinutesToString turns it into text.
                lblTotals.Text &= (" Avg Time=" & util.MinutesToString(dblTotalMinutes / iNumExercises))

                'add total averages per time period
                If rdoSummaryRpt.Checked Or rdoWeeklyRpt.Checked Then
                    'find number periods (months/weeks)
                    x = Math.Max(dtblRpt.Rows.Count, 1)

                    lblTotals.Text &= vbCrLf & _
                                  "                 "
                    lblTotals.Text &= "----- " & strSummaryPeriod & " -----"

                    lblTotals.Text &= vbCrLf & _
                                  "                 "

                    'add average time in words
                    strAvgTime = util.MinutesToString(dblTotalMinutes / x)

                    'setup for caption
                    lblTotals.Text &= "Time=" & strAvgTime

                    'add number of exercises per period
                    lblTotals.Text &= " Exercises=" & Format(iNumExercises / x, "##.##")
                End If

            End If   'END NO DISTANCE SECTION


            lblTotals.Text &= vbCrLf & _
                                  "                 "

            'strCaptionForEmptyTotals is a caption that holds the averages of the user total fields

            'add user totals for full, summary or weekly reports
            'careful, this array contains ALL total user fields,
            'not just the ones in the report

            'CHECK FOR EXISTING TOTALS
            'get user totals arraylist and add caption entries

            'get totals and increment number of printed totals
            strCaptionForEmptyTotals = "                 ----- User Averages -----" & vbCrLf & _
                                         "                 "
            For l = 0 To arrTotalFields.Count - 1
                ' This is checked before each field, so a line break comes once three totals sit
                ' on the line: (3 + 1) Mod 4 = 0. With four printed fields A, B, C, D, the first
                ' line holds A, B and C, and D starts the next. The counter only grows for printed
                ' fields. The same breaks go into the averages caption so both blocks line up.
                If (iTotalOnCurRow + 1) Mod 4 = 0 Then
                    'the number of entries per line has been reached
                    'add a line break and reset the number of totals on the current line
                    lblTotals.Text &= vbCrLf & _
                                      "                 "
                    strCaptionForEmptyTotals &= vbCrLf & _
                                                "                 "
                    iTotalOnCurRow = 0
                End If

                If htTotalUserFields.Contains(arrTotalFields.Item(l)) Then
                    ' IIf is a function, so both of its branches are evaluated and the division
                    ' runs even when the total is 0. The zero test only picks which value prints.
                    ' The average is total over exercises: a total of 30 over 12 exercises prints
                    ' 2.5.
                    lblTotals.Text &= arrTotalFields.Item(l) & "=" & htTotalUserFields(arrTotalFields.Item(l)) & " "

                    'averages for each total user field
                    strCaptionForEmptyTotals &= arrTotalFields.Item(l) & "=" & IIf(htTotalUserFields(arrTotalFields.Item(l)) = 0, 0, Format(htTotalUserFields(arrTotalFields.Item(l)) / iNumExercises, "##.##")) & " "
                    bOneOrMoreTotalsPrinted = True

                    iTotalOnCurRow += 1
                End If
            Next l

            'add user averages to caption if necessary
            If bOneOrMoreTotalsPrinted Then
                lblTotals.Text &= (vbCrLf & strCaptionForEmptyTotals)
            End If


            'THIRD, SETUP DGVRPT AND ADD DATA TO PROPER ROWS AND COLUMNS
            'set up DataGridView
            SetupDataGrid()

            'add report data
            If rdoFullRpt.Checked Then
                'add full rpt data
                GetFullRptData(dtblRpt)
            ElseIf rdoRaceRpt.Checked Then
                'add race rpt data
                GetFullRptData(dtblRpt, True)
            Else
                'add summary or weekly rpt data
                GetSummaryOrWeeklyRptData(dtblRpt)
            End If

        Catch excep As Exception
            Throw New Exception("frmTextRpt.CreateRpt->" & excep.Message, excep)
        End Try
    End Sub

    ''' <summary>
    ''' This returns a new table with every current user field set to 0.
    ''' </summary>
    Private Function GetUserTotalItems() As Hashtable
        '**********************************************************
        'Purpose: adds the user-definable total items to hashtable
        'Parameters: Exercise_Type_ID, fields collection in the form load
        'Returns: Hashtable holding new user total items
        'Date created: 5.22.05
        'Date last modified: 5.22.05
        '*********************************************************
        Dim l As Integer
        Dim htReturn As Hashtable   'report data goes here

        Try
            htReturn = New Hashtable

            For l = 0 To arrTotalFields.Count - 1
                ' Hashtable.Add throws on a duplicate key, so two user fields with the same name
                ' make this fail, and the caller's handler reports it. Each field starts at zero.
                htReturn.Add(arrTotalFields.Item(l), 0)
            Next l

            Return htReturn
        Catch excep As Exception
            Throw New Exception("frmTextRpt.GetUserTotalItems->" & excep.Message, excep)
        End Try
    End Function

#End Region

#Region " Report Types "
    Private Sub rdoFullRpt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFullRpt.CheckedChanged
        '********************************************************
        'Purpose: Executes when the rdo is changed
        'Parameters: called from a Handles
        'Returns: none
        'Date created: 3.18.05
        'Date last modified: 6.18.05
        '********************************************************
        Try
            'set visibility of Ex fields
            ShowFieldsForRptType()

        Catch excep As Exception
            Dim errhandler As New clsErrorHandler

            notify.ErrorNotification("Problem changing report types.", _
                errhandler.InsertError("frmTextRpt.rdoFullRpt_CheckedChanged->" & excep.Message), _
                "Program Error")
        End Try
    End Sub

    Private Sub rdoSummaryRpt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSummaryRpt.CheckedChanged
        '********************************************************
        'Purpose: Executes when the rdo is changed
        'Parameters: called from a Handles
        'Returns: none
        'Date created: 3.18.05
        'Date last modified: 6.18.05
        '********************************************************
        Try
            'set visibility of Ex fields
            ShowFieldsForRptType()

        Catch excep As Exception
            Dim errhandler As New clsErrorHandler

            notify.ErrorNotification("Problem changing report types.", _
                errhandler.InsertError("frmTextRpt.rdoSummaryRpt_CheckedChanged->" & excep.Message), _
                "Program Error")
        End Try
    End Sub

    Private Sub rdoWeeklyRpt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoWeeklyRpt.CheckedChanged
        '********************************************************
        'Purpose: Executes when the rdo is changed
        'Parameters: called from a Handles
        'Returns: none
        'Date created: 3.18.05
        'Date last modified: 6.18.05
        '********************************************************
        Try
            'set visibility of Ex fields
            ShowFieldsForRptType()

        Catch excep As Exception
            Dim errhandler As New clsErrorHandler

            notify.ErrorNotification("Problem changing report types.", _
                errhandler.InsertError("frmTextRpt.rdoWeeklyRpt_CheckedChanged->" & excep.Message), _
                "Program Error")
        End Try
    End Sub

    Private Sub ShowFieldsForRptType()
        '******************************************************
        'Purpose: Shows/hides fields from for report
        'Parameters: rdoFullRpt, extype object (all distance/time fields)
        'Returns: nothing
        'Date created: 3.17.05
        'Date last modified: 8.31.06
        '******************************************************
        Try
            'STEP ONE
            'check for a full or race report
            Dim bFullOrRace As Boolean = False
            If rdoFullRpt.Checked Or rdoRaceRpt.Checked Then
                bFullOrRace = True
            End If

        Catch excep As Exception
            Throw New Exception("frmTextRpt.ShowFieldsForRptType->" & excep.Message, excep)
        End Try
    End Sub

#End Region

#Region " ComboBox Processing "
    Private Sub FillExTypeComboBox()
        '******************************************************
        'Purpose: caches the combobox text and their corresponding objects
        'Parameters: none
        'Returns: nothing
        'Date created: 6.4.04
        'Date last modified: 8.31.06
        '******************************************************
        Dim dsExTypes As DataSet

        Try
            dsExTypes = New DataSet

            dsExTypes = extype.GetExerciseTypes(True, False)

            util.FillComboBox(cbExerciseType, dsExTypes, hashExercises, "Exercise_Type", _
                "Exercise_Type_ID")


            'set to passed exercise type or the first one
            If iExTypeID <> -1 Then
                extype.Exercise_Type_ID = iExTypeID
                extype.GetExerciseType()

                ' IndexOf gives -1 when the name is not in the list, which leaves nothing
                ' selected. Otherwise the change fires SelectedIndexChanged.
                cbExerciseType.SelectedIndex = cbExerciseType.Items.IndexOf(extype.Exercise_Type)
            Else
                ' Index 0 needs at least one exercise type in the list; on an empty list setting
                ' it throws.
                cbExerciseType.SelectedIndex = 0
            End If
        Catch excep As Exception
            Throw New Exception("frmExerciseTypes.FillExTypeComboBox->" & excep.Message, excep)
        End Try
    End Sub

    ''' <summary>
    ''' The combo text is the key into hashExercises, so display names must be unique. This also
    ''' runs when FillExTypeComboBox sets SelectedIndex during load. That is where iExTypeID gets
    ''' its value when none was passed in.
    ''' </summary>
    Private Sub cbExerciseType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbExerciseType.SelectedIndexChanged
        '**********************************************************
        'Purpose: Executes when the selection of the combobox changes
        'Parameters: called from a Handles
        'Returns: none directly
        'Date created: 3.21.05
        'Date last modified: 8.31.06
        '**********************************************************
        Try
            'get the index of the exercise type
            iExTypeID = hashExercises(cbExerciseType.Text)

            'fill the totals array with totals for this exercise
            FillTotalsArrayForExType()

            ' The criteria dialog is given Exercise_Type_ID, so its criteria belong to one
            ' exercise type and are dropped whenever the type changes.
            ClearCriteria()

        Catch excep As Exception
            Dim errhandler As New clsErrorHandler

            notify.ErrorNotification("Error changing exercise type.", _
                errhandler.InsertError("frmTextRpt.cbExerciseType_SelectedIndexChanged->" & excep.Message), _
                "Program Error")
        End Try
    End Sub

#End Region

#Region " Date Processing and Criteria "

    Private Sub rdoDateRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDateRange.CheckedChanged
        '*********************************************************
        'Purpose: runs when the rdoDateRange checked property is changed
        'Parameters: called from a handles clause
        'Returns: nothing
        'Date created: 3.17.05
        'Date last modified: 6.13.05
        '*********************************************************
        Try
            ' CheckedChanged fires on both check and uncheck, so the group's enabled state stays
            ' in step either way.
            ShowOrHideDateRange()
        Catch excep As Exception
            Dim ehandler As New clsErrorHandler
            notify.ErrorNotification("Could not change selection.", _
            ehandler.InsertError("frmTextRptCriteria.rdoDateRange_CheckedChanged->" & excep.Message), _
            "Program Error")
        End Try
    End Sub

    Private Sub ShowOrHideDateRange()
        '*********************************************************
        'Purpose: enables or disables the date ranges and date range options
        'Parameters: grpDateRange
        'Returns: nothing
        'Date created: 3.17.05
        'Date last modified: 3.17.05
        '*********************************************************


        Try
            ' This is also called at load because Current Month is the designer default. That
            ' leaves the range group disabled until Date Range is chosen.
            grpDateRange.Enabled = rdoDateRange.Checked
        Catch excep As Exception
            Throw New Exception("frmTextRptCriteria.ShowOrHideDateRange->" & excep.Message, excep)
        End Try
    End Sub

    Private Sub chkUseFallback_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseFallback.CheckedChanged
        '**********************************************************
        'Purpose: Executes when the chkUseFallback control is changed
        'Parameters: called from a Handles
        '*********************************************************

        Try
            ShowOrHideFallback()

        Catch excep As Exception
            Dim ehandler As New clsErrorHandler
            notify.ErrorNotification("Could not change selection.", _
            ehandler.InsertError("frmTextRptCriteria.chkUseFallback_CheckedChanged->" & excep.Message), _
            "Program Error")
        End Try
    End Sub

    Private Sub ShowOrHideFallback()
        '*********************************************************
        'Purpose: shows or hides the fallback and begin date settings
        'Parameters: bUseFallback
        'Returns: nothing
        'Date created: 3.17.05
        'Date last modified: 3.25.05
        '*********************************************************
        Dim bUseFallback As Boolean

        Try
            'run fallback on chkUseFallback.checked
            'this is called when the checkbox is checked, but can be called otherwise as well
            bUseFallback = chkUseFallback.Checked
            lblFallback.Visible = bUseFallback
            txtFallback.Visible = bUseFallback
            rdoFallbackDays.Visible = bUseFallback
            rdoFallbackMonths.Visible = bUseFallback
            rdoFallbackYears.Visible = bUseFallback
            dtPickBegin.Visible = Not bUseFallback
            lblBeginDate.Visible = Not bUseFallback

            ' These fixed positions put the begin-date picker and its label on the row the
            ' fallback controls use, so the two sets swap in place. This runs only from the
            ' checkbox's CheckedChanged, not during load.
            dtPickBegin.Top = 43
            dtPickBegin.Left = 76
            lblBeginDate.Top = 50
            lblBeginDate.Left = 7

        Catch excep As Exception
            Throw New Exception("frmTextRptCriteria.ShowOrHideFallback->" & excep.Message, excep)
        End Try
    End Sub

#End Region

#Region " Additional Criteria "
    ''' <summary>
    ''' This only fills the dates when an option other than No Date Selection is chosen; otherwise
    ''' both ByRef values are left untouched. The four date radios share one group, so the fallback
    ''' and picker branches are reached only with Date Range chosen.
    ''' </summary>
    Private Sub GetDateRange(ByRef dtBegin As DateTime, ByRef dtEnd As DateTime)
        '********************************************************
        'Purpose: returns the date range set by the user
        'Parameters: Addl date paramters entered into the form
        'Returns: Date range
        'Date created: 7.14.04
        'Date last modified: 8.31.06
        '********************************************************

        Try
            'date selection validation made this code neater
            If rdoNoDateSel.Checked = False Then
                'date selection option has been chosen
                'find which type:  currentmonth, currentyear, date range
                If rdoCurrentMonth.Checked Then
                    'sets the begin date to the first day of the current month til today
                    dtBegin = CDate("#" & Now.Month & "/" & "01/" & Now.Year & "#")
                    ' The end is Now, including the time of day. On the 20th the range runs from
                    ' the 1st up to this moment.
                    dtEnd = Now
                ElseIf rdoCurrentYear.Checked Then
                    'sets the begin date to the first day of the current year
                    dtBegin = CDate("#01/01/" & Now.Year & "#")
                    dtEnd = Now
                ElseIf chkUseFallback.Checked Then
                    'uses an interval before the end date for the begin date

                    'get end date
                    dtEnd = CDate("#" & dtPickEnd.Text & "#")

                    'correct the value of txtFallback if it is empty
                    If txtFallback.Text.Trim = "" Then
                        ' An empty box becomes "0", which makes the prefixed text "-0" and a begin
                        ' date equal to the end date.
                        txtFallback.Text = "0"
                    End If

                    'get begin date by finding the date value of the period requested
                    'set begin date
                    If rdoFallbackDays.Checked Then
                        ' The "-" prefix negates the entry. For example, 7 with Days gives
                        ' dtEnd.AddDays(-7), so an end date of the 15th begins on the 8th. Months
                        ' and Years go through CInt, so their value must be whole.
                        dtBegin = dtEnd.AddDays(CDbl("-" & txtFallback.Text.Trim))
                    ElseIf rdoFallbackMonths.Checked Then
                        dtBegin = dtEnd.AddMonths(CInt("-" & txtFallback.Text.Trim))
                    Else
                        dtBegin = dtEnd.AddYears(CInt("-" & txtFallback.Text.Trim))
                    End If
                Else
                    'date range has been chosen
                    dtBegin = CDate("#" & dtPickBegin.Text & "#")
                    dtEnd = CDate("#" & dtPickEnd.Text & "#")
                End If
            End If

        Catch excep As Exception
            Throw New Exception("frmTextRpt.GetDateRange->" & excep.Message, excep)
        End Try
    End Sub

    Private Sub cmdRptCriteria_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRptCriteria.Click
        '******************************************************
        'Purpose: Allows the user to set additional criteria like 
        'conditions, value range, and the like.
        'Parameters: none
        'Returns: Modal form with a string holding the user-set criteria
        '******************************************************

        Try
            ' The criteria are applied only on OK. On Cancel, the previous ExtraQueryCriteria and
            ' label stay as they were.
            Dim rptCriteria As New frmTextRptCriteria

            'set exercise type and user ID
            rptCriteria.Exercise_Type_ID = iExTypeID
            rptCriteria.User_ID = iUserID

            'show dialog
            If rptCriteria.ShowDialog() = DialogResult.OK Then
                'return qualified string
                rpt.ExtraQueryCriteria = rptCriteria.ExtraQueryCriteria

                'set label to display the criteria that have been set
                lblExtraCriteria.Text = "Selected Criteria:" & rptCriteria.SelectedCriteria
            End If
        Catch excep As Exception
            Dim ehandler As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", _
            ehandler.InsertError("frmTextRpt.cmdRptCriteria_Click->" & excep.Message), _
            "Program Error")
        End Try
    End Sub

    Private Sub cmdClearCriteria_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearCriteria.Click
        '*******************************************************
        'Purpose: Calls the routine to clear the query criteria
        'Parameters: none
        'Returns: nothing
        '*******************************************************
        Try
            ClearCriteria()
        Catch excep As Exception
            Dim ehandler As New clsErrorHandler
            notify.ErrorNotification("Could not clear criteria.", _
            ehandler.InsertError("frmTextRpt.cmdClearCriteria_Click->" & excep.Message), _
            "Program Error")
        End Try
    End Sub
    Private Sub ClearCriteria()
        '*******************************************************
        'Purpose: Clears the query criteria
        'Parameters: rpt
        'Returns: nothing
        'Date created: 5.31.05
        'Date last modified: 5.31.05
        '*******************************************************
        Try
            rpt.ExtraQueryCriteria = ""
            lblExtraCriteria.Text = "Selected Criteria:"
        Catch excep As Exception
            Throw New Exception("frmTextRpt.ClearCriteria->" & excep.Message, excep)
        End Try
    End Sub

#End Region

#Region " Data Grid Processing "
    Private Sub SetupDataGrid()
        '*************************************************************
        'Purpose: creates the output format on the Text Rpt form
        'Parameters: dgvRpt
        'Returns: Nothing directly, but sets up the DataGridViewObject
        '*************************************************************

        Try
            ' ColumnHeadersDefaultCellStyle hands back the grid's own style object, so the edits
            ' below change the header look. Clearing the local variable afterwards does not undo
            ' them.
            Dim HeaderColumnStyle As DataGridViewCellStyle = _
            dgvRpt.ColumnHeadersDefaultCellStyle

            With HeaderColumnStyle
                .BackColor = Color.Navy
                .ForeColor = Color.White
                .Font = New Font(dgvRpt.Font, FontStyle.Bold)
            End With
            HeaderColumnStyle = Nothing

            With dgvRpt
                .EditMode = DataGridViewEditMode.EditOnEnter

                .Name = "dgvRpt"

                ''set layout
                .Location = New Point(8, 8)
                .Size = New Size(500, 300)
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
                .CellBorderStyle = DataGridViewCellBorderStyle.Single
                .GridColor = SystemColors.ActiveBorder

                'make row headers visible for full report
                .RowHeadersVisible = rdoFullRpt.Checked Or rdoRaceRpt.Checked

                'set columns based on type of report
                If rdoFullRpt.Checked Then
                    'full report
                    SetupFullRptColumns()
                ElseIf rdoRaceRpt.Checked Then
                    SetupFullRptColumns(True)
                Else
                    SetupSummaryOrWeeklyRptColumns()
                End If

                'highlight the whole selected rows and not just individual cells
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect

                'turn off multiselects
                .MultiSelect = False

                'set background color
                .BackgroundColor = Color.Honeydew

                ' Dock Fill is set last and overrides the Location and Size above. The grid
                ' therefore follows Panel1, which ResizeDataGrid sizes.
                .Dock = DockStyle.Fill
            End With
        Catch excep As Exception
            Throw New Exception("frmTextRpt.SetupDataGrid->" & excep.Message, excep)
        End Try
    End Sub

    Private Sub SetupSummaryOrWeeklyRptColumns()
        '*******************************************************
        'Purpose: add columns for the summary and weekly report
        'Parameters: user object, extype object (Inc_Distance), dgvRpt
        'Returns: none
        'Date created: 3.17.05
        'Date last modified: 9.02.06
        '*******************************************************


        Try
            'create the columns
            'add Month or Week column
            Dim dgCol1 As New DataGridViewTextBoxColumn
            ' The header and name are both Month or Week, matching strSummaryField in
            ' GetSummaryOrWeeklyRptData.
            dgCol1.HeaderText = IIf(rdoSummaryRpt.Checked, "Month", "Week")
            dgCol1.Name = IIf(rdoSummaryRpt.Checked, "Month", "Week")
            dgvRpt.Columns.Add(dgCol1)

            'add time column
            Dim dgCol2 As New DataGridViewTextBoxColumn
            dgCol2.HeaderText = "Time"
            dgCol2.Name = "Time"
            dgvRpt.Columns.Add(dgCol2)

            If extype.Inc_Distance Then
                'add distance column
                Dim dgCol3 As New DataGridViewTextBoxColumn
                dgCol3.HeaderText = IIf(user.Distance_Is_Miles, "Miles", "Kilometers")
                dgCol3.Name = "Distance"
                dgvRpt.Columns.Add(dgCol3)

                'add pace/AvgPH column
                Dim dgCol4 As New DataGridViewTextBoxColumn
                ' The header reads Avg Pace, Avg MPH or Avg KPH.
                dgCol4.HeaderText = "Avg " & IIf(extype.Calculate_Pace, "Pace", IIf(user.Distance_Is_Miles, "M", "K") & "PH")
                dgCol4.Name = "Pace"
                dgvRpt.Columns.Add(dgCol4)
            End If

            'add exercises column
            Dim dgCol5 As New DataGridViewTextBoxColumn
            dgCol5.HeaderText = "Exercises"
            dgCol5.Name = "Exercises"
            dgvRpt.Columns.Add(dgCol5)

            If extype.Inc_Distance Then
                'add avg distance column
                Dim dgCol6 As New DataGridViewTextBoxColumn
                dgCol6.HeaderText = "Avg " & IIf(user.Distance_Is_Miles, "Miles", "Kilometers")
                dgCol6.Name = "AvgDistance"

                dgvRpt.Columns.Add(dgCol6)
            End If

            'add avg time column
            Dim dgCol7 As New DataGridViewTextBoxColumn
            dgCol7.HeaderText = "Avg Time"
            dgCol7.Name = "AvgTime"
            dgvRpt.Columns.Add(dgCol7)

        Catch excep As Exception
            Throw New Exception("frmTextRpt.SetupSummaryOrWeeklyRptColumns->" & excep.Message, excep)
        End Try
    End Sub

    Private Sub GetSummaryOrWeeklyRptData(ByRef dtblRpt As DataTable)
        '****************************************************
        'Purpose: gets the data to be diplayed in a summary report
        'Parameters: date range, dtblRpt, extype
        'Returns: nothing
        'Date created: 7.14.04
        'Date last modified: 8.27.06
        '*****************************************************

        Dim l As Integer, m As Integer
        Dim strSummaryField As String
        Dim strRow() As String

        Try
            'add Exercises to datagridview.rows
            strSummaryField = "Month"

            'setup vars for either columnset
            If rdoSummaryRpt.Checked Then
                strSummaryField = "Month"
            Else
                strSummaryField = "Week"
            End If

            'redefine strRow before processing rows
            If extype.Inc_Distance Then
                ' The array has 8 slots for the distance layout and 5 without it. Values go in the
                ' order SetupSummaryOrWeeklyRptColumns adds columns: period, Time, Distance, Pace,
                ' Exercises, average distance, Avg Time.
                ReDim strRow(7)
            Else
                ReDim strRow(4)
            End If

            For l = 0 To dtblRpt.Rows.Count - 1
                'reset column counter
                m = 0

                strRow(m) = util.DsStrField(dtblRpt, l, _
                    IIf(rdoSummaryRpt.Checked, "MonthYear", "WeekStarting"))
                m += 1

                ' Data column names are built from the period name. "Month" gives MonthTime,
                ' MonthDistance, MonthPace, MonthMPH or MonthKPH, and MonthMinutes; "Week" gives
                ' the Week forms. NumExercises has no prefix.
                strRow(m) = util.DsStrField(dtblRpt, l, strSummaryField & "Time")
                m += 1

                If extype.Inc_Distance Then
                    strRow(m) = util.DsFltField(dtblRpt, l, strSummaryField & "Distance")
                    m += 1

                    strRow(m) = util.DsStrField(dtblRpt, l, IIf(extype.Calculate_Pace, _
                         strSummaryField & "Pace", IIf(user.Distance_Is_Miles, _
                         strSummaryField & "MPH", strSummaryField & "KPH")))
                    m += 1
                End If

                ' NumExercises is also the divisor for both per-row averages below.
                strRow(m) = util.DsIntField(dtblRpt, l, "NumExercises")
                m += 1

                If extype.Inc_Distance Then
                    ' This is the per-row average: a period with 40 distance over 5 exercises
                    ' shows 8.
                    strRow(m) = Format(util.DsFltField(dtblRpt, l, strSummaryField & "Distance") / _
                        Math.Max(util.DsIntField(dtblRpt, l, "NumExercises"), 1), "##.##")
                    m += 1
                End If

                ' This is the average minutes per exercise. For example, 150 minutes over 5
                ' exercises gives 30, then MinutesToString turns it into text.
                strRow(m) = util.MinutesToString((util.DsFltField(dtblRpt, l, _
                    strSummaryField & "Minutes") / util.DsIntField(dtblRpt, l, "NumExercises")))

                'add row to dgvrpt
                dgvRpt.Rows.Add(strRow)
            Next

        Catch excep As Exception
            Throw New Exception("frmTextRpt.GetSummaryOrWeeklyRptData->" & excep.Message, excep)
        End Try
    End Sub


    Private Sub SetupFullRptColumns(Optional ByVal bRaceRpt As Boolean = False)
        '*******************************************************
        'Purpose: defines the columns in the datagrid for the
        'full and race report
        'Parameters: user object, extype object (info about what fields to include)
        'Returns: nothing
        'Date created: 9.02.06
        'Date last modified: 9.02.06
        '*******************************************************

        Dim cl1 As DataGridViewTextBoxColumn
        Dim cl2 As DataGridViewTextBoxColumn
        Dim cl3 As DataGridViewTextBoxColumn
        Dim cl4 As DataGridViewTextBoxColumn
        Dim cl5 As DataGridViewTextBoxColumn

        Dim fld As Field_Def
        Dim l As Integer

        'optional columns
        Dim ccity As DataGridViewTextBoxColumn
        Dim cstate As DataGridViewTextBoxColumn
        Dim ccntry As DataGridViewTextBoxColumn
        Dim cparts As DataGridViewTextBoxColumn
        Dim cagrp As DataGridViewTextBoxColumn
        Dim cplace As DataGridViewTextBoxColumn
        Dim cover As DataGridViewTextBoxColumn
        Dim ccmt As DataGridViewTextBoxColumn

        Dim cl6 As DataGridViewTextBoxColumn

        Try
            'add ID column
            cl1 = New DataGridViewTextBoxColumn
            cl1.HeaderText = "Exercise_ID"
            cl1.Name = "Exercise_ID"
            cl1.Visible = False

            dgvRpt.Columns.Add(cl1)

            'add Date column
            cl2 = New DataGridViewTextBoxColumn
            cl2.HeaderText = "Date"
            cl2.Name = "Date"

            dgvRpt.Columns.Add(cl2)

            If extype.Inc_Distance Then
                'add distance column if info was entered
                cl3 = New DataGridViewTextBoxColumn
                cl3.HeaderText = _
                    IIf(user.Distance_Is_Miles, "Miles", "Kilometers")
                cl3.Name = "Distance"
                dgvRpt.Columns.Add(cl3)
            End If

            'add Time column
            cl4 = New DataGridViewTextBoxColumn
            cl4.HeaderText = "Time"
            cl4.Name = "Time"

            dgvRpt.Columns.Add(cl4)

            If extype.Inc_Distance Then
                'add pace or AvgPH column
                cl5 = New DataGridViewTextBoxColumn
                cl5.HeaderText = IIf(extype.Calculate_Pace, _
                    "Pace", IIf(user.Distance_Is_Miles, _
                    "MPH", "KPH"))

                cl5.Name = "Pace"

                dgvRpt.Columns.Add(cl5)

            End If

            'add course column
            If extype.Inc_Courses Then
                cl6 = New DataGridViewTextBoxColumn
                cl6.HeaderText = "Course"
                cl6.Name = "Course"

                dgvRpt.Columns.Add(cl6)
            End If

            'add day column
            cparts = New DataGridViewTextBoxColumn
            cparts.HeaderText = "Day"
            cparts.Name = "Day"

            dgvRpt.Columns.Add(cparts)

            'add workout type column
            If extype.Inc_Workout_Types Then
                ccmt = New DataGridViewTextBoxColumn
                ccmt.HeaderText = "Workout"
                ccmt.Name = "Workout"

                dgvRpt.Columns.Add(ccmt)
            End If


            'add race information
            If bRaceRpt Then
                ccity = New DataGridViewTextBoxColumn
                ccity.HeaderText = "City"
                ccity.Name = "City"

                dgvRpt.Columns.Add(ccity)

                cstate = New DataGridViewTextBoxColumn
                cstate.HeaderText = "State"
                cstate.Name = "State"

                dgvRpt.Columns.Add(cstate)

                ccntry = New DataGridViewTextBoxColumn
                ccntry.HeaderText = "Country"
                ccntry.Name = "Country"

                dgvRpt.Columns.Add(ccntry)

                ' Reassigning cparts (used above for Day) does not touch the column already added,
                ' because the grid keeps its own reference. The same holds for ccmt, used for
                ' Workout and then Comment.
                cparts = New DataGridViewTextBoxColumn
                cparts.HeaderText = "Participants"
                cparts.Name = "Participants"

                dgvRpt.Columns.Add(cparts)

                cagrp = New DataGridViewTextBoxColumn
                cagrp.HeaderText = "Age Group"
                cagrp.Name = "Age Group"

                dgvRpt.Columns.Add(cagrp)

                cplace = New DataGridViewTextBoxColumn
                cplace.HeaderText = "Age Place"
                cplace.Name = "Age Place"

                dgvRpt.Columns.Add(cplace)

                cover = New DataGridViewTextBoxColumn
                cover.HeaderText = "Overall Place"
                cover.Name = "Overall Place"

                dgvRpt.Columns.Add(cover)

            End If

            'add comment column (important - this is placed BEFORE any user fields)
            ccmt = New DataGridViewTextBoxColumn
            ccmt.HeaderText = "Comment"
            ccmt.Name = "Comment"

            dgvRpt.Columns.Add(ccmt)

            'add any user-defined fields here
            fld = New Field_Def

            If Not extype.UserFields Is Nothing Then
                For l = 0 To extype.UserFields.Count - 1
                    fld = CType(extype.UserFields(l), Field_Def)

                    'add a column for the desired field
                    cl6 = New DataGridViewTextBoxColumn
                    ' The column name is the field name. GetFullRptData reads each user value from
                    ' the data table by that same name.
                    cl6.HeaderText = fld.FieldName
                    cl6.Name = fld.FieldName
                    dgvRpt.Columns.Add(cl6)
                Next

            End If
        Catch excep As Exception
            Throw New Exception("frmTextRpt.SetupFullRptColumns->" & excep.Message, excep)
        End Try
    End Sub

    ''' <summary>
    ''' Values are written in the exact order SetupFullRptColumns adds columns: Exercise_ID, Date,
    ''' Distance, Time, Pace, Course, Day, Workout, the seven race fields, Comment, then user
    ''' fields. Adding or moving a column there means the same change here, or values land under the
    ''' wrong headers.
    ''' </summary>
    Private Sub GetFullRptData(ByRef dtblRpt As DataTable, Optional ByVal bRaceRpt As Boolean = False)
        '****************************************************
        'Purpose: adds the data values to each row in the DataGridView.
        'Parameters: date range, dtblRpt, extype, user (app user)
        'Returns: nothing
        'Date created: 8.20.06
        'Date last modified: 8.27.06
        '*****************************************************
        Dim l As Integer
        Dim m As Integer
        Dim intCols As Object
        Dim strRow() As String
        Dim fld As Field_Def
        Dim x As Integer

        Try
            'add Exercises to datagridview.rows
            'need to redefine the number of columns
            'first, add numbers of default columns to intCols
            intCols = 6
            ' ReDim strRow(n) makes n + 1 slots, so the array is always at least as long as the
            ' number of cells written below. Each optional flag adds one, a competition report
            ' adds seven and each user field adds one. A new column needs a matching increase
            ' here.
            intCols += IIf(extype.Inc_Courses, 1, 0)
            intCols += IIf(extype.Inc_Distance, 1, 0)
            intCols += IIf(extype.Inc_Workout_Types, 1, 0)

            'now add number of columns dependent on race info
            If bRaceRpt Then
                'add race info
                intCols += 7
            End If

            'add number of user-defined fields
            If Not extype.UserFields Is Nothing Then
                intCols += extype.UserFields.Count
            End If


            'finally, set the number of columns
            ReDim strRow(CInt(intCols))

            'add data values for each row in the data table
            For l = 0 To dtblRpt.Rows.Count - 1
                m = 0

                'add Exercise_ID
                strRow(m) = util.DsIntField(dtblRpt, l, "Exercise_ID")
                m += 1

                'add date
                strRow(m) = util.FormatDate(CDate("#" & util.DsStrField(dtblRpt, l, "Exercise_Date") & "#"))
                m += 1

                If extype.Inc_Distance Then
                    strRow(m) = util.DsFltField(dtblRpt, l, _
                        IIf(user.Distance_Is_Miles, "Miles", "Kilometers"))
                    m += 1
                End If

                'add time
                strRow(m) = util.DsStrField(dtblRpt, l, "Exercise_Time")
                m += 1

                If extype.Inc_Distance Then
                    strRow(m) = util.DsStrField(dtblRpt, l, _
                        IIf(extype.Calculate_Pace, "Pace", IIf(user.Distance_Is_Miles, "MPH", "KPH")))
                    m += 1
                End If

                'course and workout type
                If extype.Inc_Courses Then
                    strRow(m) = util.DsStrField(dtblRpt, l, "Course_Name")
                    m += 1
                End If

                strRow(m) = util.DsStrField(dtblRpt, l, "Exercise_Day")
                m += 1

                If extype.Inc_Workout_Types Then
                    strRow(m) = util.DsStrField(dtblRpt, l, "Workout_Type")
                    m += 1
                End If

                'add race information if desired
                If bRaceRpt Then
                    ' These seven writes match the seven race columns in SetupFullRptColumns and
                    ' the seven added to intCols.
                    strRow(m) = util.DsStrField(dtblRpt, l, "Race_City")
                    m += 1

                    strRow(m) = util.DsStrField(dtblRpt, l, "Race_State")
                    m += 1

                    strRow(m) = util.DsStrField(dtblRpt, l, "Race_Country")
                    m += 1

                    strRow(m) = util.DsStrField(dtblRpt, l, "Num_Participants")
                    m += 1

                    strRow(m) = util.DsStrField(dtblRpt, l, "Age_Group")
                    m += 1

                    strRow(m) = util.DsStrField(dtblRpt, l, "Age_Group_Place")
                    m += 1

                    strRow(m) = util.DsStrField(dtblRpt, l, "Overall_Place")
                    m += 1
                End If

                'comment column (important - this is placed BEFORE any user fields)
                strRow(m) = util.DsStrField(dtblRpt, l, "Comment")
                m += 1

                'add user field values for each column
                fld = New Field_Def

                If Not extype.UserFields Is Nothing Then
                    For x = 0 To extype.UserFields.Count - 1
                        fld = CType(extype.UserFields(x), Field_Def)

                        ' The data table must carry a column named after each user field.
                        strRow(m) = util.DsStrField(dtblRpt, l, fld.FieldName)
                        m += 1
                    Next

                End If

                'add row to dgvrpt
                dgvRpt.Rows.Add(strRow)
            Next

        Catch excep As Exception
            Throw New Exception("frmTextRpt.GetFullRptData->" & excep.Message, excep)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Row headers are shown only for full and competition reports (see SetupDataGrid). Only those
    ''' grids carry the Exercise_ID column read here.
    ''' </summary>
    Private Sub dgvRpt_RowHeaderMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvRpt.RowHeaderMouseDoubleClick, dgvRpt.CellMouseDoubleClick
        '*****************************************************
        'Purpose: allows the user to edit a exercise in the grid
        'Parameters: dgvRpt
        'Returns: nothing
        'Date created: 3.18.05
        'Date last modified: 5.20.05
        '*****************************************************

        Try
            'check to see if a full report is being displayed
            If rdoFullRpt.Checked Or rdoRaceRpt.Checked Then
                'bring up EditExercise form so the user can enter the changes
                Dim eUpdate As New frmAddExercise

                ' With FullRowSelect on and MultiSelect off, the selection holds one whole row.
                ' The hidden column must keep the exact name Exercise_ID for this lookup.
                eUpdate.Exercise_ID = dgvRpt.SelectedRows(0).Cells("Exercise_ID").Value.ToString

                ' The edit form is modal, so the check below runs after it closes. CreateRpt then
                ' reruns with whatever options are on the form now, which may differ from those of
                ' the report on screen.
                eUpdate.ShowDialog()

                'make sure that changes were made to the record
                'before update form
                If eUpdate.RecordDeleted Or eUpdate.RecordUpdated Then
                    'if so, then refresh the screen
                    CreateRpt()
                End If
            End If
        Catch excep As Exception
            Dim ehandler As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", _
            ehandler.InsertError("frmTextRpt.dgvRpt_RowHeaderMouseDoubleClick->" & excep.Message), _
            "Program Error")
        End Try
    End Sub


    Private Sub chkUseFallback_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseFallback.MouseHover
        Try
            myToolTip.SetToolTip(chkUseFallback, "Allows you to enter the begin date as a " & _
                "number of days, months, or years to subtract from the end date.")
        Catch excep As Exception
            ' Errors while setting the tooltip are ignored. Each hover sets the same text again,
            ' replacing the earlier entry.
            excep = Nothing
        End Try
    End Sub

    Private Sub frmTextRpt_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Try
            ResizeDataGrid()
        Catch excep As Exception
            Dim ehandler As New clsErrorHandler
            notify.ErrorNotification("Could not resize form.", _
            ehandler.InsertError("frmTextRpt.frmTextRpt_SizeChanged->>" & excep.Message), _
            "Program Error")
        End Try

    End Sub

    Private Sub ResizeDataGrid()
        Try
            ' Sizes come from the outer form size. With Height 735 and Panel1.Top 183, the panel
            ' is 382 high and lblTotals sits at 585, leaving room below the grid for the
            ' multi-line totals caption.
            Panel1.Width = Me.Width - 30
            Panel1.Height = Me.Height - Panel1.Top - 170

            lblTotals.Top = Me.Height - 150
        Catch excep As Exception
            Throw New Exception("frmTextRpt.ResizeChart->" & excep.Message, excep)
        End Try
    End Sub

#Region " Properties "

    Public WriteOnly Property Exercise_Type_ID() As Integer
        Set(ByVal Value As Integer)
            ' The value is only stored here. It takes effect at load or at the next
            ' FillTotalsArrayForExType, so set it before showing the form.
            iExTypeID = Value
        End Set
    End Property

    Public WriteOnly Property User_ID() As Integer
        Set(ByVal Value As Integer)
            Try
                iUserID = Value
                ' This loads the user record right away. User_Name and Distance_Is_Miles come from
                ' it for the title, captions and column headers.
                user.User_ID = iUserID
                user.GetUser()
            Catch excep As Exception
                Throw New Exception("frmTextRpt.Set_User_ID->" & excep.Message, excep)
            End Try
        End Set
    End Property

#End Region

End Class
