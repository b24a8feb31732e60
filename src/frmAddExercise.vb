Public Class frmAddExercise
    ''' <summary>
    ''' This is the name prefix for the user-field controls built at run time. GetUserFieldValues
    ''' finds the text boxes by it, so no designer text box may start with it.
    ''' </summary>
    Const sControlName As String = "UserFldCtrl"
    Const iTextBoxWidth As Integer = 175
    Const iTextBoxHeight As Integer = 30
    Const iTextBoxDistFromLeft As Integer = 155
    ''' <summary>
    ''' Every row in BuildFormForExercise advances iNewControlTop by this amount.
    ''' </summary>
    Const iDistBetweenControls As Integer = 35
    Const iLabelDistFromLeft As Integer = 10
    Const iLabelHeight As Integer = 20
    Const iLabelWidth As Integer = 140
    ''' <summary>
    ''' Labels and links on a row are placed this much lower than the row's input control.
    ''' </summary>
    Const iAddToLabelTop As Integer = 7

    ''' <summary>
    ''' This is the top of the next row while BuildFormForExercise lays out the form, and it also
    ''' sets the final form height.
    ''' </summary>
    Private iNewControlTop As Integer = 0
    Private iExTypeID As Integer
    Private iExerciseID As Integer
    Private dtExerciseDate As DateTime

    Private sRaceCity As String = ""
    Private sRaceState As String = ""
    Private sRaceCountry As String = ""
    ''' <summary>
    ''' -1 means no participant count. The race fields stay empty until the race dialog returns OK
    ''' or an edited record supplies them.
    ''' </summary>
    Private iNumParticipants As Integer = -1
    Private sAgeGroup As String = ""
    Private sAgeGroupPlace As String = ""
    Private sOverallPlace As String = ""

    ''' <summary>
    ''' Each table is rebuilt whenever its list is filled. On save the combo text is looked up here
    ''' to find the ID, and a missing name means a new record.
    ''' </summary>
    Dim hashCourses As Hashtable 'stores list of courses (key=course name, data=course id)
    Dim hashEquipment As Hashtable 'stores list of equipment (key=equipment name, data=equipment id)
    Dim hashWorkouts As Hashtable 'stores list of workout types (key=workout type, data=workout type id)

    'set up some objects so we don't have to instantiate all the time
    Private notify As clsNotify
    Private util As clsUtilityLib
    Private extype As clsExercise_Types
    Private courses As clsCourses
    Private equipment As clsEquipment
    Private workouts As clsWorkout_Types
    Private user As clsUsers
    Private exercise As clsExercise_Master

    Private bRecordDeleted As Boolean
    Private bRecordUpdated As Boolean

#Region " Constructor "
    ''' <summary>
    ''' -1 in iExTypeID and iExerciseID means not set. All three values are read in Load, so the
    ''' write-only properties must be set before the form is shown.
    ''' </summary>
    Public Sub New()
        'Required for Windows Form Designer Support
        InitializeComponent()

        'Initialize properties and variables with default settings
        iExTypeID = -1
        iExerciseID = -1
        dtExerciseDate = Today()

        'Add any initialization after the InitializeComponent() call.
        bRecordDeleted = False
        bRecordUpdated = False
    End Sub
#End Region

#Region " Properties "
    ''' <summary>
    ''' This is required in add mode. In edit mode the type stored on the record replaces it.
    ''' </summary>
    Public WriteOnly Property Exercise_Type_ID As Integer
        Set(value As Integer)
            iExTypeID = value
        End Set
    End Property
    ''' <summary>
    ''' Any value other than -1 opens the form in edit mode for that record.
    ''' </summary>
    Public WriteOnly Property Exercise_ID As Integer
        Set(value As Integer)
            iExerciseID = value
        End Set
    End Property
    ''' <summary>
    ''' This is used only in add mode; edit mode takes the date from the record.
    ''' </summary>
    Public WriteOnly Property Exercise_Date As DateTime
        Set(value As DateTime)
            dtExerciseDate = value
        End Set
    End Property
    ''' <summary>
    ''' This is True only after a confirmed delete. The caller reads it once the form has closed.
    ''' </summary>
    Public ReadOnly Property RecordDeleted As Boolean
        Get
            Return bRecordDeleted
        End Get
    End Property
    ''' <summary>
    ''' This is set only by a successful update; an insert leaves it False.
    ''' </summary>
    Public ReadOnly Property RecordUpdated As Boolean
        Get
            Return bRecordUpdated
        End Get
    End Property
#End Region

#Region " Form Events "
    Private Sub frmAddExercise_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' notify is created first inside the Try because the Catch reports through it.
        Try
            'instantiate objects - do this in load to make sure it works
            notify = New clsNotify
            util = New clsUtilityLib
            extype = New clsExercise_Types
            courses = New clsCourses
            equipment = New clsEquipment
            workouts = New clsWorkout_Types
            user = New clsUsers
            exercise = New clsExercise_Master

            hashEquipment = New Hashtable
            hashCourses = New Hashtable
            hashWorkouts = New Hashtable

            'see if record will be either Added (exercise_id=-1) or Edited (has an exercise_id passed in)
            If iExerciseID = -1 Then
                'add new record - need exercise type ID passed in in order to proceed
                If iExTypeID <> -1 Then
                    'if an exercise type value has been passed in then build the form and proceed
                    BuildFormForExercise()

                    ' Add mode shows the date passed in through Exercise_Date, or today when none
                    ' was set.
                    txtExerciseDate.Text = util.FormatDate(dtExerciseDate)
                    txtExerciseDay.Text = dtExerciseDate.DayOfWeek.ToString

                    'Fill out last 5 entries grouping box on right side of form
                    FillLast5()
                Else
                    'if no exercise type value has been passed in then we can't allow the page to keep loading
                    'because we don't know what type of record this will be
                    notify.WarningNotification("No Exercise Type value was passed in.  Can't continue.", "Missing Data Values")
                    ' Without an exercise type no field can be laid out, so loading stops here
                    ' with the type-dependent fields still hidden.
                    Exit Sub
                End If
            Else
                'editing existing record
                'get exercise type and date from exercise record and then proceed

                'get exercise data
                GetExerciseDataForEdit()

                'build form
                BuildFormForExercise()

                'fill in screen fields
                FillScreenFieldsForEdit()

                'Fill out last 5 entries grouping box on right side of form
                FillLast5(exercise.Course_ID)

                'add delete button
                cmdDelete.Visible = True
                ' In edit mode Delete takes the middle spot at 245 and Cancel moves right to 335,
                ' the reverse of the designer layout. In add mode Delete stays hidden.
                cmdDelete.Left = 245
                cmdCancel.Left = 335
            End If
        Catch ex As Exception
            Dim eh As clsErrorHandler
            eh = New clsErrorHandler
            notify.ErrorNotification("Could not load page.", eh.InsertError("frmAddExercise.frmAddExercise_Load->" & ex.Message), "Program Error")
        End Try
    End Sub
#End Region

#Region " Methods "
    ''' <summary>
    ''' This must run before BuildFormForExercise. The layout needs iExTypeID from the record, and
    ''' the user-field boxes are filled from exercise.UserFieldValues loaded here.
    ''' </summary>
    Private Sub GetExerciseDataForEdit()
        'get exercise type and date from exercise record and then proceed

        Try
            exercise.Exercise_ID = iExerciseID
            exercise.GetExerciseRecord()

            ' dtExerciseDate drives both the Last 5 query and the saved date, so edit mode takes
            ' it from the record, never from the Exercise_Date property.
            dtExerciseDate = CDate("#" & exercise.Exercise_Date & "#")
            iExTypeID = exercise.Exercise_Type_ID

        Catch ex As Exception
            Throw New Exception("frmAddExercise.GetExerciseDataForEdit->" & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' This runs after BuildFormForExercise, which loads extype and user and fills the lists read
    ''' here.
    ''' </summary>
    Private Sub FillScreenFieldsForEdit()
        'fill in screen fields during Edit mode only

        Try
            txtExerciseDate.Text = util.FormatDate(exercise.Exercise_Date)
            txtExerciseDay.Text = exercise.Exercise_Day
            txtTime.Text = exercise.Exercise_Time
            txtComment.Text = exercise.Comment

            If extype.Inc_Courses = True Then
                courses.Course_ID = exercise.Course_ID
                courses.GetCourse()

                cbCourses.SelectedText = courses.Course_Name
            End If

            If extype.Inc_Distance = True Then
                ' Assigning these fires the TextChanged handlers. For a kilometre user, setting
                ' kilometres after miles runs the conversion and replaces the stored miles with
                ' the computed value.
                txtMiles.Text = exercise.Miles
                txtKilometers.Text = exercise.Kilometers

                'to compute pace we need to determine if miles or kilometers is being used
                Dim dDistance As Double
                ' Pace or speed is computed from the user's own unit only. Calculate_Pace False
                ' means speed (MPH or KPH), the same choice CalcPace makes.
                If user.Distance_Is_Miles = True Then
                    dDistance = txtMiles.Text
                Else
                    dDistance = txtKilometers.Text
                End If

                'depending on whether this exercise uses Pace or MPH calc that and put it in the txtPace control on screen
                If extype.Calculate_Pace = False Then
                    txtPace.Text = util.GetMPH(txtTime.Text, dDistance)
                Else
                    txtPace.Text = util.GetPace(txtTime.Text, dDistance)
                End If
            End If

            If extype.Inc_Equipment = True Then
                equipment.Equipment_ID = exercise.Equipment_ID
                equipment.GetEquipment()
                ' This is built as make, a space and model so it can match an entry in the
                ' MakeModel list.
                cbEquipment.Text = equipment.Equipment_Make & " " & equipment.Equipment_Model
            End If

            If extype.Inc_Workout_Types = True Then
                workouts.Workout_Type_ID = exercise.Workout_Type_ID
                workouts.GetWorkoutType()

                cbWorkoutTypes.SelectedText = workouts.Workout_Type
            End If

            ' Setting Checked raises CheckedChanged. Because iExerciseID is already set, the race
            ' dialog stays closed and only the detail link is shown. The race values are copied
            ' just below, after that event has run.
            chkIsCompetition.Checked = (exercise.Is_Race <> 0)
            If exercise.Is_Race <> 0 Then
                sRaceCity = exercise.Race_City
                sRaceState = exercise.Race_State
                sRaceCountry = exercise.Race_Country
                iNumParticipants = exercise.Num_Participants
                sAgeGroup = exercise.Age_Group
                sAgeGroupPlace = exercise.Age_Group_Place
                sOverallPlace = exercise.Overall_Place

                'can no longer change this after record is saved
                chkIsCompetition.Enabled = False
            End If

        Catch ex As Exception
            Throw New Exception("frmAddExercise.FillScreenFieldsForEdit->" & ex.Message, ex)
        End Try
    End Sub
    Private Sub BuildFormForExercise()
        'When this form is loaded to add a new exercise it will build the form fields
        'depending on what type of exercise type has been passed into the form.
        'The form will skip over things that are not needed, like miles and course
        'for a weights workout

        Try
            Dim oFldDef As Field_Def = New Field_Def
            Dim iLoop As Integer
            ' Tab order follows the rows top to bottom; hidden controls keep their designer
            ' indexes.
            Dim iTabIndex As Integer = 1
            Dim ctlLabel As Label
            Dim ctlTextBox As TextBox
            Dim oFldVal As Field_Value

            'read database to get Exercise Type object attibutes based on the Exercise_Type_ID we were passed in
            extype.Exercise_Type_ID = iExTypeID
            extype.GetExerciseType()

            'get info on this user
            user.User_ID = extype.User_ID
            user.GetUser()

            'sets header and Exercise Entry label to include the Exercise Type name in order to help the user stay focused on their current transaction
            Me.Text = "Add / Edit Exercise" & " (" & user.User_Name & ")"
            lblHeader.Text = extype.Exercise_Type & " Entry"

            'top starting point for the first row of form fields
            'this variable will be incremented as we build each control on the form
            iNewControlTop = 120

            ' An optional row that is not shown takes no space, so every later row moves up by
            ' iDistBetweenControls.
            If extype.Inc_Courses = True Then
                'show course label and dropdown
                lblCourses.Visible = True
                lblCourses.Top = (iNewControlTop + iAddToLabelTop)
                cbCourses.Visible = True
                cbCourses.Top = iNewControlTop
                cbCourses.TabIndex = iTabIndex
                iTabIndex += 1

                'show course link 
                cmdAddCourse.Visible = True
                cmdAddCourse.Top = (iNewControlTop + iAddToLabelTop)
                cmdAddCourse.TabIndex = iTabIndex
                iTabIndex += 1

                'increment height for next row of controls
                iNewControlTop += iDistBetweenControls

                'fill the courses dropdown
                FillCoursesComboBox()
            End If

            If extype.Inc_Distance = True Then
                'show miles label and textbox
                lblMiles.Visible = True
                lblMiles.Top = (iNewControlTop + iAddToLabelTop)
                txtMiles.Visible = True
                txtMiles.Top = iNewControlTop
                txtMiles.TabIndex = iTabIndex
                iTabIndex += 1

                'show kilometers label and textbox
                lblKilometers.Visible = True
                lblKilometers.Top = (iNewControlTop + iAddToLabelTop)
                txtKilometers.Visible = True
                txtKilometers.Top = iNewControlTop
                txtKilometers.TabIndex = iTabIndex
                iTabIndex += 1

                'increment height for next row of controls
                iNewControlTop += iDistBetweenControls

                'determine if we are using miles or kilometers then set the opposite texbox to readonly 
                'because we auto-compute which ever one they don't use
                If user.Distance_Is_Miles = True Then
                    ' The ReadOnly flag is also what the TextChanged handlers and CalcPace test to
                    ' tell which unit the user types in.
                    txtKilometers.ReadOnly = True
                    txtKilometers.TabStop = False
                Else
                    txtMiles.ReadOnly = True
                    txtMiles.TabStop = False
                End If
            End If

            'show time
            lblTime.Top = (iNewControlTop + iAddToLabelTop)
            ' Time is always shown and shares its row with pace, so the step to the next row comes
            ' after the pace block.
            txtTime.Top = iNewControlTop
            txtTime.TabIndex = iTabIndex
            iTabIndex += 1

            If extype.Inc_Distance = True Then
                'show pace label and blank textbox for to put some calculated value in (Pace or mph depending on exercise type)
                lblPace.Visible = True
                lblPace.Top = (iNewControlTop + iAddToLabelTop)
                txtPace.Visible = True
                txtPace.Top = iNewControlTop

                'adjust the Pace/MPH label if this is a bike ride vs run
                If extype.Calculate_Pace = False Then
                    ' Pace keeps its designer caption; only the speed case gets a unit-specific
                    ' label.
                    If user.Distance_Is_Miles = True Then
                        lblPace.Text = "MPH:"
                    Else
                        lblPace.Text = "KPH:"
                    End If
                End If
            End If

            'increment height for next row of controls
            iNewControlTop += iDistBetweenControls

            'Show Equipment dropdown and fill it in
            If extype.Inc_Equipment = True Then
                lblEquipment.Visible = True
                lblEquipment.Top = (iNewControlTop + iAddToLabelTop)
                'customize text for running (shoes) and bike (bike) label 
                If extype.Exercise_Type = extype.RunningExType Then
                    ' These captions must be set before the label is right-aligned below, because
                    ' the AutoSize label takes its width from its text.
                    lblEquipment.Text = "Equipment (Shoes):"
                    cmdAddEquipment.Text = "Add/Edit Shoes"
                ElseIf extype.Exercise_Type = extype.CyclingExType Then
                    lblEquipment.Text = "Equipment (Bike):"
                    cmdAddEquipment.Text = "Add/Edit Bikes"
                End If

                'right justify the text label close to it's combobox
                lblEquipment.Left = cbEquipment.Left - lblEquipment.Width - 7

                cbEquipment.Visible = True
                cbEquipment.Top = iNewControlTop
                cbEquipment.TabIndex = iTabIndex
                iTabIndex += 1

                cmdAddEquipment.Visible = True
                cmdAddEquipment.Top = (iNewControlTop + iAddToLabelTop)
                cmdAddEquipment.TabIndex = iTabIndex
                iTabIndex += 1

                'increment height for next row of controls
                iNewControlTop += iDistBetweenControls

                'fill Equipment (shoes or bike) dropdown
                FillEquipmentComboBox()
            End If

            'Show workout types and fill it in
            If extype.Inc_Workout_Types = True Then
                lblWorkoutTypes.Visible = True
                lblWorkoutTypes.Top = (iNewControlTop + iAddToLabelTop)
                cbWorkoutTypes.Visible = True
                cbWorkoutTypes.Top = iNewControlTop
                cbWorkoutTypes.TabIndex = iTabIndex
                iTabIndex += 1

                cmdAddWorkout.Visible = True
                cmdAddWorkout.Top = (iNewControlTop + iAddToLabelTop)
                cmdAddWorkout.TabIndex = iTabIndex
                iTabIndex += 1

                'increment height for next row of controls
                iNewControlTop += iDistBetweenControls

                'fill Workout dropdown
                FillWorkoutComboBox()
            End If

            'now we want to dynamically build all the other fields that the user has added to this page
            If extype.UserFields IsNot Nothing Then
                ' Inactive fields get no controls, so their values are neither shown nor saved
                ' from this form.
                For iLoop = 0 To extype.UserFields.Count() - 1
                    oFldDef = CType(extype.UserFields(iLoop), Field_Def)
                    If oFldDef.IsActive = True Then
                        ctlLabel = New Label
                        ctlLabel.Text = oFldDef.FieldName & ":"
                        ' The label shares the prefix but ends in FieldName. Only TextBox controls
                        ' are read back on save, so this name is never parsed.
                        ctlLabel.Name = sControlName & oFldDef.FieldName
                        ctlLabel.Top = iNewControlTop
                        ctlLabel.Size = New Size(iLabelWidth, iLabelHeight)
                        ctlLabel.Left = iLabelDistFromLeft
                        ctlLabel.TextAlign = ContentAlignment.BottomRight
                        Me.Controls.Add(ctlLabel)

                        ctlTextBox = New TextBox
                        ' The name must stay the prefix followed by the numeric FieldID;
                        ' GetUserFieldValues parses the ID back out of it with CInt when saving.
                        ctlTextBox.Name = sControlName & CStr(oFldDef.FieldID)

                        'set it's position and size
                        ctlTextBox.Top = iNewControlTop
                        ctlTextBox.Size = New Size(iTextBoxWidth, iTextBoxHeight)
                        ctlTextBox.Left = iTextBoxDistFromLeft
                        ctlTextBox.TabIndex = iTabIndex
                        iTabIndex += 1

                        ' exercise.UserFieldValues was loaded by GetExerciseDataForEdit before
                        ' this runs; if two values share a FieldID, the last one wins.
                        If iExerciseID <> -1 Then
                            'if exercise record has already been inserted we must be in edit mode
                            'fill field if value for it exists
                            For Each oFldVal In exercise.UserFieldValues()
                                If oFldVal.FieldID = oFldDef.FieldID Then
                                    ctlTextBox.Text = oFldVal.FieldValue
                                End If
                            Next
                        End If

                        Me.Controls.Add(ctlTextBox)

                        'increment height for next row of controls
                        iNewControlTop += iDistBetweenControls
                    End If

                Next
            End If

            'add comment
            lblComment.Top = (iNewControlTop + iAddToLabelTop)
            txtComment.Top = iNewControlTop
            txtComment.TabIndex = iTabIndex
            iTabIndex += 1

            'increment height for next row of controls
            iNewControlTop += iDistBetweenControls

            'add race checkbox...on Edit or when changed to Checked a link is added beside the checkbox to show the Race / Competion detail
            chkIsCompetition.Top = iNewControlTop
            chkIsCompetition.TabIndex = iTabIndex
            iTabIndex += 1

            cmdShowRaceDetail.Top = iNewControlTop
            cmdShowRaceDetail.TabIndex = iTabIndex
            iTabIndex += 1

            'increment height for next row of controls
            iNewControlTop += iDistBetweenControls

            'add ending buttons
            cmdSave.Top = iNewControlTop
            cmdSave.TabIndex = iTabIndex
            iTabIndex += 1

            cmdDelete.Top = iNewControlTop
            cmdDelete.TabIndex = iTabIndex
            iTabIndex += 1

            cmdCancel.Top = iNewControlTop
            cmdCancel.TabIndex = iTabIndex

            'increment height like a new line in case other controls added later
            iNewControlTop += iDistBetweenControls

            'adjust the height of the screen so a scroll bar shows only if there are extra controls to scroll into view for this exercise type
            If iNewControlTop + iDistBetweenControls < 725 Then
                Me.Height = iNewControlTop + iDistBetweenControls
            Else
                Me.Height = 725
            End If
        Catch ex As Exception
            Throw New Exception("frmAddExercise.BuildFormForExercise->" & ex.Message, ex)
        End Try
    End Sub
    Private Sub FillCoursesComboBox()
        Try
            Dim ds As DataSet = New DataSet

            'need to reset this to get latest record. If this form is loaded for the first time
            'then the object has 0 records and needs to get record from db.  If this form is 
            'revisiting the same record then we may need to get a record that was just added in
            'another user form.
            hashCourses = New Hashtable

            'get all Course records for this Exercise Type
            courses.Exercise_Type_ID = iExTypeID

            'include Null Values only if a new exercise or if null values allowed; otherwise don't show null values
            If iExerciseID = -1 Then
                ds = courses.GetCourses(True)
            Else
                ds = courses.GetCourses(False)
            End If

            'now add this resultset to the drop down and hashtable.  In the hashtable we will store the course name
            'as the Key and the Course_ID as the Data so we can easily do a lookup if needed.
            util.FillComboBox(cbCourses, ds, hashCourses, "Course_Name", "Course_ID")
        Catch ex As Exception
            Throw New Exception("frmAddExercise.FillCoursesComboBox->" & ex.Message, ex)
        End Try
    End Sub
    Private Sub FillEquipmentComboBox()
        'get all record for this exercise type

        Try
            Dim ds As DataSet = New DataSet

            'need to reset this to get latest record. If this form is loaded for the first time
            'then the object has 0 records and needs to get record from db.  If this form is 
            'revisiting the same record then we may need to get a record that was just added in
            'another user form.
            hashEquipment = New Hashtable

            'get all Equipment records for this Exercise Type
            equipment.Exercise_Type_ID = iExTypeID

            If iExerciseID = -1 Then
                ds = equipment.GetAllEquipment(True, True)
            Else
                ds = equipment.GetAllEquipment(False, True)
            End If

            'now add this resultset to the drop down and hashtable.  In the hashtable we will store the equipment make and model
            'as the Key and the Equipment_ID as the Data so we can easily do a lookup if needed.
            util.FillComboBox(cbEquipment, ds, hashEquipment, "MakeModel", "Equipment_ID")

            'select the first item on the form's combo box so if they just want to continue
            'using this record they have less steps to take to select it
            If cbEquipment.Items.Count() > 0 Then
                ' In edit mode FillScreenFieldsForEdit later replaces this default with the stored
                ' equipment.
                cbEquipment.SelectedIndex = 0
            End If

        Catch ex As Exception
            Throw New Exception("frmAddExercise.FillEquipmentComboBox->" & ex.Message, ex)
        End Try
    End Sub
    Private Sub FillWorkoutComboBox()
        'get all record for this exercise type

        Try
            Dim ds As DataSet = New DataSet

            'need to reset this to get latest record. If this form is loaded for the first time
            'then the object has 0 records and needs to get record from db.  If this form is 
            'revisiting the same record then we may need to get a record that was just added in
            'another user form.
            hashWorkouts = New Hashtable

            'get all Workouts records for this Exercise Type
            workouts.Exercise_Type_ID = iExTypeID

            'include Null Values only if a new exercise or if null values allowed; otherwise don't show null values
            If iExerciseID = -1 Then
                ds = workouts.GetWorkoutTypes(True)
            Else
                ds = workouts.GetWorkoutTypes(False)
            End If

            'now add this resultset to the drop down and hashtable.  In the hashtable we will store the Workout_Type
            'as the Key and the Workout_Type_ID as the Data so we can easily do a lookup if needed.
            util.FillComboBox(cbWorkoutTypes, ds, hashWorkouts, "Workout_Type", "Workout_Type_ID")
        Catch ex As Exception
            Throw New Exception("frmAddExercise.FillWorkoutComboBox->" & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' iCourseID is -1 when no course has been chosen yet. Only the first five rows returned are
    ''' shown; any later row falls outside the Select Case.
    ''' </summary>
    Private Sub FillLast5(Optional iCourseID As Integer = -1)
        Try
            Dim ds As DataSet = New DataSet
            Dim iLoop As Integer
            Dim sDistance As String = ""
            Dim sCourse As String = ""
            Dim sTime As String = ""

            'reset all the label text back to blank in case we come in here from a different record
            lblLast1.Text = ""
            lblLast2.Text = ""
            lblLast3.Text = ""
            lblLast4.Text = ""
            lblLast5.Text = ""

            'get records
            exercise.Exercise_Type_ID = iExTypeID
            ' This needs extype loaded, so it only runs after BuildFormForExercise.
            ds = exercise.GetLastFive(dtExerciseDate, iCourseID, extype.Inc_Courses)

            'Assign values to labels based on what user wanted to show (i.e. miles, km, course, etc.)
            For iLoop = 0 To ds.Tables(0).Rows.Count() - 1
                'get the text based on how the user has set the distance form field to show...either 
                'miles or km based on user's preference.  Also courses will only apply to running and biking.
                'handle parsing for distance and course information for exercise types flagged as such
                If extype.Inc_Distance = True Then
                    If user.Distance_Is_Miles = True Then
                        sDistance = " - " & util.DsFltField(ds.Tables(0), iLoop, "Miles") & "M"
                    Else
                        sDistance = " - " & util.DsFltField(ds.Tables(0), iLoop, "Kilometers") & "K"
                    End If

                    If extype.Inc_Courses = True Then
                        sCourse = " - " & util.DsStrField(ds.Tables(0), iLoop, "Course_Name")
                    End If
                End If

                'get Exercise Date Field
                sTime = util.FormatDate(CDate("#" & util.DsStrField(ds.Tables(0), iLoop, "Exercise_Date") & "#")) & " - " & _
                        util.DsStrField(ds.Tables(0), iLoop, "Exercise_Time")

                'insert text into each label box
                Select Case iLoop
                    ' Each line reads date - time, then distance with M or K, then course name.
                    ' The distance and course parts are left out when the exercise type has none.
                    Case 0
                        lblLast1.Text = sTime & sDistance & sCourse
                    Case 1
                        lblLast2.Text = sTime & sDistance & sCourse
                    Case 2
                        lblLast3.Text = sTime & sDistance & sCourse
                    Case 3
                        lblLast4.Text = sTime & sDistance & sCourse
                    Case 4
                        lblLast5.Text = sTime & sDistance & sCourse
                End Select
            Next
        Catch ex As Exception
            Throw New Exception("frmAddExercise.FillLast5->" & ex.Message, ex)
        End Try
    End Sub
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            'Always validate before saving
            'If validation fails then return to form, otherwise save everything

            '1. Verify Time field is not null and that is in hh:mm:ss format
            Dim rgTime As System.Text.RegularExpressions.Regex

            'this REGEX is used for user input that require time in this format hh:mm or hh:mm:ss
            rgTime = New System.Text.RegularExpressions.Regex("^(([0-9]?[0-9])|([0-9][0-9])):([0-9]?[0-9])(:([0-9]?[0-9]))?$")
            ' This accepts two or three colon-separated parts of one or two digits each, such as
            ' "1:05:30", "45:10" or "9:5". The parts are not range-checked, so "99:99" also
            ' passes.
            If rgTime.IsMatch(txtTime.Text.Trim()) = False Then
                ErrorProvider1.SetError(txtTime, "Invalid Time Format")
                notify.WarningNotification("An invalid time (" & txtTime.Text & ") was entered. Please enter format hh:mm:ss.", "Missing Data Values")
                Exit Sub
            Else
                ErrorProvider1.SetError(txtTime, "")
            End If

            '2. Verify Miles or Kilometer field is filled in if this exercise has distances
            If extype.Inc_Distance = True Then
                'do miles and kilometers field validation
                If txtMiles.Text.Trim() = "" Or txtKilometers.Text.Trim() = "" Then
                    ' Both boxes must be filled, but the error mark goes on the user's own unit,
                    ' because the other one is computed.
                    ErrorProvider1.SetError(IIf(user.Distance_Is_Miles = True, txtMiles, txtKilometers), "Distance is Required")
                    notify.WarningNotification("Distance is required for this exercise type.", "Missing Data Values")
                    Exit Sub
                Else
                    ErrorProvider1.SetError(IIf(user.Distance_Is_Miles = True, txtMiles, txtKilometers), "")
                End If
            Else
                'make sure miles and kilometers are blank so we don't save a value in the exercise table
                txtMiles.Text = ""
                txtKilometers.Text = ""
            End If

            '3. Verify Course field is not null
            If extype.Inc_Courses = True Then
                'do course field validation
                If cbCourses.Text.Trim() = "" Then
                    ErrorProvider1.SetError(cbCourses, "Course is Required")
                    notify.WarningNotification("Course is required for this exercise type.", "Missing Data Values")
                    Exit Sub
                Else
                    ErrorProvider1.SetError(cbCourses, "")
                End If

            End If

            'all edits passed so proceed with saving everything
            'record exercise master record, some equipment and / or workout types if necessary--all done in data layer

            'fill in exercise object and save
            FillExerciseMasterFields()

            'now save the object to the database
            If iExerciseID = -1 Then
                'add record if it doesn't exist
                iExerciseID = exercise.InsertExerciseRecord()
                ' iExerciseID now holds the new ID. RecordUpdated stays False for an insert.
                notify.SuccessNotification("Record Inserted!", "Success")
            Else
                'update record if it already exists
                exercise.UpdateExerciseRecord()
                bRecordUpdated = True
                notify.SuccessNotification("Record Updated!", "Success")
            End If

            'once saved get out!
            Me.Close()

        Catch ex As Exception
            Dim eh As clsErrorHandler
            eh = New clsErrorHandler
            notify.ErrorNotification("Could not save record.", eh.InsertError("frmAddExercise.cmdSave_Click->" & ex.Message), "Program Error")
        End Try
    End Sub
    ''' <summary>
    ''' A new course or workout type is inserted from here, before the exercise itself is saved.
    ''' </summary>
    Private Sub FillExerciseMasterFields()
        'this routine fills the exercise object with the values on the form
        'we will determine if this new exercise will be Course or no Course exercise
        'because a new Course needs to be inserted into its own table first

        Try
            'we need to break up different object types above because they need to be filled differently based on what object type they are
            Dim sCourseID As String = ""
            Dim sWorkoutTypeID As String = ""

            'start passing field values to this object to eventually save
            exercise.Exercise_Type_ID = iExTypeID
            exercise.Exercise_Date = dtExerciseDate
            exercise.Exercise_Day = dtExerciseDate.DayOfWeek.ToString
            exercise.Exercise_Time = txtTime.Text.Trim()

            exercise.Exercise_Minutes = util.GetMinutes(txtTime.Text.Trim())
            exercise.Comment = txtComment.Text.Trim()

            If extype.Inc_Distance = True Then
                ' -1 is the marker for no distance; both units get it when the type has no
                ' distance.
                exercise.Miles = IIf(txtMiles.Text.Trim() <> "", txtMiles.Text.Trim(), -1)
                exercise.Kilometers = IIf(txtKilometers.Text.Trim() <> "", txtKilometers.Text.Trim(), -1)
            Else
                exercise.Miles = -1
                exercise.Kilometers = -1
            End If


            If extype.Inc_Courses = True Then
                If cbCourses.Text <> "" Then
                    'at this point the user has entered a new course name and has pressed the save button
                    'we first need to determine if this is a new course for this exercise type or not.
                    'we will check the hashCourse object for this value.  If it exists as a key we already
                    'have the value in the table and thus we can just use that courseID value for this record,
                    'because the user may have just reused an existing course name to enter this record.  if it
                    'is totally new then we need to create a new course record with these attributes.

                    'check hashcourse to see if the object exists.
                    sCourseID = hashCourses(cbCourses.Text)

                    ' A missing key makes the Hashtable return Nothing, and Nothing compares equal
                    ' to "" in VB, so this branch catches names not in the list. The lookup is
                    ' exact and case-sensitive, so "Park Loop" and "park loop" count as different
                    ' courses.
                    If sCourseID = "" Then
                        'value was not found in hashtable, this is a NEW course name.  Record the
                        'new course name record to insert it in the next step.
                        courses.Course_Name = cbCourses.Text.Trim()
                        ' courses still carries the Exercise_Type_ID last set on it in
                        ' FillCoursesComboBox. The new course row is inserted below, before the
                        ' exercise itself is saved, so its ID can go on the exercise.
                        courses.Course_Description = ""

                        'we need to pass any new Course attributes to the new course object
                        If extype.Inc_Distance = True Then
                            courses.Course_Miles = IIf(txtMiles.Text.Trim() <> "", txtMiles.Text.Trim(), -1)
                            courses.Course_Kilometers = IIf(txtKilometers.Text.Trim() <> "", txtKilometers.Text.Trim(), -1)
                        End If

                        'insert the record to get a new Course_ID
                        exercise.Course_ID = courses.InsertCourse()
                    Else
                        'value was found which means this is not a new course name.  Pass value to exercise record.
                        exercise.Course_ID = IIf(cbCourses.Text <> "", hashCourses(cbCourses.Text), -1)
                    End If
                Else
                    exercise.Course_ID = -1
                End If
            End If

            'equipment is picked from a single dropdown list, so only an existing record can be selected
            exercise.Equipment_ID = IIf(extype.Inc_Equipment = True, IIf(cbEquipment.Text <> "", hashEquipment.Item(cbEquipment.Text), -1), -1)

            If extype.Inc_Workout_Types = True Then
                'repeat same logic from the Course data fields above...see descriptions there...
                If cbWorkoutTypes.Text <> "" Then
                    sWorkoutTypeID = hashWorkouts.Item(cbWorkoutTypes.Text)
                    ' As with courses, a name not in hashWorkouts comes back as Nothing and equals
                    ' "", so it is inserted as a new workout type first.
                    If sWorkoutTypeID = "" Then
                        workouts.Workout_Type = cbWorkoutTypes.Text.Trim()
                        ' workouts still carries the Exercise_Type_ID set in FillWorkoutComboBox.
                        exercise.Workout_Type_ID = workouts.InsertWorkoutType()
                    Else
                        exercise.Workout_Type_ID = IIf(cbWorkoutTypes.Text <> "", hashWorkouts.Item(cbWorkoutTypes.Text), -1)
                    End If
                Else
                    exercise.Workout_Type_ID = -1
                End If
            End If

            'Racing Detail Fields

            exercise.Is_Race = CInt(chkIsCompetition.Checked)
            ' VB turns True into -1, so a race is stored as -1 and a non-race as 0. The edit load
            ' tests Is_Race <> 0, so either sign reads back as a race. Race details are copied
            ' only when the box is checked; otherwise the exercise object keeps whatever it
            ' already held.
            If chkIsCompetition.Checked = True Then
                exercise.Race_City = sRaceCity
                exercise.Race_State = sRaceState
                exercise.Race_Country = sRaceCountry
                exercise.Num_Participants = iNumParticipants
                exercise.Age_Group = sAgeGroup
                exercise.Age_Group_Place = sAgeGroupPlace
                exercise.Overall_Place = sOverallPlace
            End If

            ' Values come only from the dynamic text boxes, so inactive fields are not included.
            exercise.UserFieldValues = GetUserFieldValues()

        Catch ex As Exception
            Throw New Exception("frmAddExercise.FillExerciseMasterFields->" & ex.Message, ex)
        End Try
    End Sub
    Private Function GetUserFieldValues() As ArrayList
        Dim arUserFields As ArrayList
        Dim ctrlCurr As Control
        Dim oFldVal As Field_Value

        Try
            arUserFields = New ArrayList
            ctrlCurr = New Control
            oFldVal = New Field_Value

            ' Only top-level controls are scanned; the user-field boxes are added straight to the
            ' form, so all of them are found. The labels for user fields share the prefix, so the
            ' exact TextBox type test keeps them out. Text boxes are named prefix plus numeric
            ' FieldID, so CInt of the rest gives the ID back: "UserFldCtrl12" yields 12.
            For Each ctrlCurr In Me.Controls
                'we only want to get field names and values for text boxes which are the user field text values
                'check to see if the name of the control starts with the value of sControlName 
                'which would mean this is something we dynamically created as a user field value.
                'if the control we check is shorter than the sControlName variable then this compare 
                'code errors out so we had to put this condition in sequence
                If ctrlCurr.GetType().ToString() = "System.Windows.Forms.TextBox" AndAlso ctrlCurr.Name.Length > sControlName.Length AndAlso Mid(ctrlCurr.Name, 1, sControlName.Length) = sControlName Then
                    'if we get in here then we know this is a user_field text box field so we can get the data
                    oFldVal = New Field_Value
                    'get field id by removing the sControlName from the object name starting on the character after this one.
                    oFldVal.FieldID = CInt(Mid(ctrlCurr.Name, sControlName.Length + 1))
                    oFldVal.FieldValue = ctrlCurr.Text
                    arUserFields.Add(oFldVal)
                End If
            Next

            'return ArrayList of Field_Value objects
            GetUserFieldValues = arUserFields

        Catch ex As Exception
            Throw New Exception("frmAddExercise.GetUserFieldValues->" & ex.Message, ex)
        End Try
    End Function
    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            Dim eh As clsErrorHandler
            eh = New clsErrorHandler
            notify.ErrorNotification("Could not exit the form.", eh.InsertError("frmAddExercise.cmdCancel_Click->" & ex.Message), "Program Error")
        End Try
    End Sub
    Private Sub cmdAddCourse_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles cmdAddCourse.LinkClicked
        Try
            Dim frm As frmCourses

            'open the course maintenance form
            frm = New frmCourses
            frm.User_ID = extype.User_ID
            frm.Exercise_Type_ID = iExTypeID

            frm.ShowDialog()

            'if we get back to here then the user has either added / edited any course values and closed the screen.
            'refill combobox in case any new records were added / edited so it will be up to date
            FillCoursesComboBox()
            frm.Dispose()
        Catch ex As Exception
            Dim eh As clsErrorHandler
            eh = New clsErrorHandler
            notify.ErrorNotification("Could not load form.", eh.InsertError("frmAddExercise.cmdAddCourse_LinkClicked->" & ex.Message), "Program Error")
        End Try
    End Sub
    Private Sub cmdAddEquipment_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles cmdAddEquipment.LinkClicked
        Try
            Dim frm As frmEquipment

            'open the equipment maintenance form
            frm = New frmEquipment
            frm.User_ID = extype.User_ID
            frm.Exercise_Type_ID = iExTypeID

            frm.ShowDialog()

            'if we get back to here then the user has either added / edited any equipment values and closed the screen.
            'refill combobox in case any new records were added / edited so it will be up to date
            FillEquipmentComboBox()
            frm.Dispose()
        Catch ex As Exception
            Dim eh As clsErrorHandler
            eh = New clsErrorHandler
            notify.ErrorNotification("Could not load form.", eh.InsertError("frmAddExercise.cmdAddEquipment_LinkClicked->" & ex.Message), "Program Error")
        End Try
    End Sub
    Private Sub cmdAddWorkout_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles cmdAddWorkout.LinkClicked
        Try
            Dim frm As frmWorkoutTypes

            'open the workout type maintenance form
            frm = New frmWorkoutTypes
            frm.User_ID = extype.User_ID
            frm.Exercise_Type_ID = iExTypeID

            frm.ShowDialog()

            'if we get back to here then the user has either added / edited any workout values and closed the screen.
            'refill combobox in case any new records were added / edited so it will be up to date
            FillWorkoutComboBox()
            frm.Dispose()
        Catch ex As Exception
            Dim eh As clsErrorHandler
            eh = New clsErrorHandler
            notify.ErrorNotification("Could not load form.", eh.InsertError("frmAddExercise.cmdAddWorkout_LinkClicked->" & ex.Message), "Program Error")
        End Try
    End Sub
    Private Sub cbCourses_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCourses.SelectedIndexChanged
        'Sub is triggered after a Course has been selected
        'When an exercise type is for cycling, running, etc. they typically use the same
        'course for each run / ride and the user will want to default the miles or km
        'value for the recently selected Course to pop up on the screen.
        Try
            ' The combo text is the key into hashCourses. Setting the distances fires the
            ' TextChanged handler for the user's unit, which recomputes the other unit and the
            ' pace. A course distance of -1 blanks the box, and Last 5 is then filtered to the
            ' chosen course.
            courses.Course_ID = hashCourses.Item(cbCourses.Text)
            courses.GetCourse()
            'if course object has value of miles or km for the selected course repopulate these fields with Course xtics
            txtMiles.Text = IIf(courses.Course_Miles <> -1, courses.Course_Miles, "")
            txtKilometers.Text = IIf(courses.Course_Kilometers <> -1, courses.Course_Kilometers, "")

            'now fill the last 5 groupbox on the right hand side of the screen
            FillLast5(hashCourses.Item(cbCourses.Text))

        Catch ex As Exception
            Dim eh As clsErrorHandler
            eh = New clsErrorHandler
            notify.ErrorNotification("Could not retrieve Course information.", eh.InsertError("frmAddExercise.cbCourses_SelectedIndexChanged->" & ex.Message), "Program Error")
        End Try
    End Sub
    Private Sub txtMiles_Enter(sender As Object, e As System.EventArgs) Handles txtMiles.Enter
        'when this control gets the focus highlight the text so it can be easily changed and no backspacing is needed
        Try
            util.SelectTextInTextBox(txtMiles)
        Catch ex As Exception
            ex = Nothing
        End Try
    End Sub
    Private Sub txtMiles_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMiles.TextChanged
        'when this field changes then EVERYTHING gets updated and all other distance and time fields need to be populated
        'should only happen when form is in add mode (so if course is selected for an edit we won't auto-change this value
        Try
            ' The unit the user does not type in is ReadOnly, so this guard switches the handler
            ' off for the computed box. Without it, writing kilometres from here would fire the
            ' kilometres handler, which would write miles back, and the two boxes would keep
            ' recomputing each other.
            If txtMiles.ReadOnly = False Then
                Dim dbl As Double

                ' Assigning Text inside this handler fires it again. A non-numeric entry loses its
                ' last character and the shorter text is parsed again, so "5a" ends as "5" and is
                ' converted. An emptied box empties kilometres and the pace.
                If Double.TryParse(txtMiles.Text, dbl) = True Or txtMiles.Text = "" Then
                    'value passed in is numeric
                    txtKilometers.Text = util.ComputeKilometers(txtMiles.Text.Trim())
                    CalcPace()
                Else
                    'value passed in is not numeric
                    txtMiles.Text = Strings.Left(txtMiles.Text, txtMiles.Text.Length() - 1)
                    txtMiles.SelectionStart = txtMiles.Text.Length()
                End If
            End If
        Catch ex As Exception
            ' Any failure here puts "0" in kilometres rather than keeping the old converted value.
            txtKilometers.Text = "0"
        End Try
    End Sub
    Private Sub txtKilometers_Enter(sender As Object, e As System.EventArgs) Handles txtKilometers.Enter
        'when this control gets the focus highlight the text so it can be easily changed and no backspacing is needed
        Try
            util.SelectTextInTextBox(txtKilometers)
        Catch ex As Exception
            ex = Nothing
        End Try
    End Sub
    Private Sub txtKilometers_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKilometers.TextChanged
        'when this field changes then EVERYTHING gets updated and all other distance and time fields need to be populated
        'should only happen when form is in add mode (so if course is selected for an edit we won't auto-change this value
        Try
            ' This is the same guard as in txtMiles_TextChanged. Only the user's own unit box
            ' drives the conversion, so the two handlers never feed each other.
            If txtKilometers.ReadOnly = False Then
                Dim dbl As Double

                ' As with miles, cutting the last character re-fires this handler on the shorter
                ' text.
                If Double.TryParse(txtKilometers.Text, dbl) = True Or txtKilometers.Text = "" Then
                    'value passed in is numeric
                    txtMiles.Text = util.ComputeMiles(txtKilometers.Text.Trim())
                    CalcPace()
                Else
                    'value passed in is not numeric
                    txtKilometers.Text = Strings.Left(txtKilometers.Text, txtKilometers.Text.Length() - 1)
                    txtKilometers.SelectionStart = txtKilometers.Text.Length()
                End If
            End If
        Catch ex As Exception
            txtMiles.Text = "0"
        End Try
    End Sub
    Private Sub txtTime_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTime.Enter
        'when this control gets the focus highlight the text so it can be easily changed and no backspacing is needed
        Try
            util.SelectTextInTextBox(txtTime)
        Catch ex As Exception
            ex = Nothing
        End Try
    End Sub
    Private Sub txtTime_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTime.TextChanged
        'when this control is populated automatically populate the pace or mph control if it exists in the form for this user
        'if user is not using the time, distance, pace fields this control will never be populated anyway.
        Try
            CalcPace()
        Catch ex As Exception
            ' A failed calculation shows "0" as the pace.
            txtPace.Text = "0"
        End Try
    End Sub
    Private Sub CalcPace()
        'figure out pace or mph depending on the config of this exercise
        Try
            ' A writable miles box means the user enters miles. For types without distance neither
            ' box is ReadOnly and both are empty, so the pace is blanked.
            If txtMiles.ReadOnly = False Then
                'this is writeable so it is in miles
                If txtMiles.Text <> "" And txtTime.Text <> "" Then
                    If extype.Calculate_Pace = False Then
                        txtPace.Text = util.GetMPH(txtTime.Text, CDbl(txtMiles.Text))
                    Else
                        txtPace.Text = util.GetPace(txtTime.Text, CDbl(txtMiles.Text))
                    End If
                Else
                    txtPace.Text = ""
                End If
            Else
                'this is not writeable so it is in kilometers
                If txtKilometers.Text <> "" And txtTime.Text <> "" Then
                    If extype.Calculate_Pace = False Then
                        ' Speed uses GetMPH for kilometres too; BuildFormForExercise already set
                        ' the label to KPH.
                        txtPace.Text = util.GetMPH(txtTime.Text, CDbl(txtKilometers.Text))
                    Else
                        txtPace.Text = util.GetPace(txtTime.Text, CDbl(txtKilometers.Text))
                    End If
                Else
                    txtPace.Text = ""
                End If
            End If
        Catch ex As Exception
            txtPace.Text = "0"
        End Try
    End Sub
    Private Sub txtComment_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComment.Enter
        'when this control gets the focus highlight the text so it can be easily changed and no backspacing is needed
        Try
            util.SelectTextInTextBox(txtComment)
        Catch ex As Exception
            ex = Nothing
        End Try
    End Sub
    Private Sub chkIsCompetition_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIsCompetition.CheckedChanged
        'if this checkbox is checked then show a link beside it to bring up the attributes of the Race / Competition
        'When chkIsCompetition is clicked and this is an Add Mode then bring up Race Detail screen first
        Try
            If chkIsCompetition.Checked = True Then
                ' Only add mode opens the race dialog on check. In edit mode the box is checked
                ' during load and must not pop the dialog.
                If iExerciseID = -1 Then
                    'in add mode
                    OpenRaceDetailForm()
                End If
                cmdShowRaceDetail.Visible = True
            Else
                cmdShowRaceDetail.Visible = False
            End If
        Catch ex As Exception
            Dim eh As clsErrorHandler
            eh = New clsErrorHandler
            notify.ErrorNotification("Could not load page.", eh.InsertError("frmAddExercise.chkIsCompetition_CheckedChanged->" & ex.Message), "Program Error")
        End Try
    End Sub
    Private Sub cmdShowRaceDetail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles cmdShowRaceDetail.LinkClicked
        Try
            OpenRaceDetailForm()
        Catch ex As Exception
            Dim eh As clsErrorHandler
            eh = New clsErrorHandler
            notify.ErrorNotification("Could not load page.", eh.InsertError("frmAddExercise.cmdShowRaceDetail_LinkClicked->" & ex.Message), "Program Error")
        End Try
    End Sub
    ''' <summary>
    ''' Competition_Name is taken from the course text. Values come back only on OK; Cancel keeps
    ''' the previous ones, even right after the box was checked.
    ''' </summary>
    Private Sub OpenRaceDetailForm()
        Try
            Dim frm As frmRaceDetail
            Dim dlgRes As DialogResult

            frm = New frmRaceDetail
            frm.Competition_Name = cbCourses.Text
            frm.City = sRaceCity
            frm.State = sRaceState
            frm.Country = sRaceCountry
            frm.Num_Participants = iNumParticipants
            frm.Age_Group = sAgeGroup
            frm.Age_Group_Place = sAgeGroupPlace
            frm.Overall_Place = sOverallPlace

            'pick up values iff dialogresult=OK
            dlgRes = frm.ShowDialog

            'get values back from new form if Save button was clicked
            If dlgRes = System.Windows.Forms.DialogResult.OK Then
                sRaceCity = frm.City
                sRaceState = frm.State
                sRaceCountry = frm.Country
                iNumParticipants = frm.Num_Participants
                sAgeGroup = frm.Age_Group
                sAgeGroupPlace = frm.Age_Group_Place
                sOverallPlace = frm.Overall_Place
            End If
            frm.Dispose()
        Catch ex As Exception
            Throw New Exception("frmAddExercise.OpenRaceDetailForm->" & ex.Message, ex)
        End Try
    End Sub
    Private Sub cmdDelete_Click(sender As System.Object, e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' exercise still holds the Exercise_ID loaded for edit; the button is visible only in
            ' edit mode.
            If notify.QuestionNotification("Do you really want to delete this record?", "Continue?") = True Then
                'delete record
                exercise.DeleteExerciseRecord()

                ' The caller reads this after the form closes.
                bRecordDeleted = True

                notify.SuccessNotification("Record Deleted!", "Success")

                'once deleted get out!
                Me.Close()
            End If
        Catch ex As Exception
            Dim eh As clsErrorHandler
            eh = New clsErrorHandler
            notify.ErrorNotification("Could not delete record.", eh.InsertError("frmAddExercise.cmdDelete_Click->" & ex.Message), "Program Error")
        End Try
    End Sub
#End Region
End Class
