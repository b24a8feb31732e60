''' <summary>
''' Adds courses under an exercise type for one user and edits that type's existing courses, keeping
''' each course's miles and kilometres in step. The caller sets User_ID, and optionally
''' Exercise_Type_ID, before the form loads. Load then reads the user's distance preference, which
''' decides whether miles or kilometres is the typed value, both in the text boxes and in the grid.
''' The add tab checks and inserts through the shared courses object, while leaving that tab
''' rebuilds the grid from the database and sets bEditMode so combo box changes reload it. Saving
''' copies every grid row into a new table and sends it in one call, stopping before any write on an
''' empty or duplicate name; both paths get the exercise type ID from hashExercises, keyed by the
''' combo box text.
''' </summary>
Public Class frmCourses
    Private util As clsUtilityLib
    Private courses As clsCourses
    ''' <summary>
    ''' True when the user types distances in miles; it decides which text box and which grid
    ''' distance column is editable.
    ''' </summary>
    Private bDistIsMiles As Boolean = True
    Private notify As clsNotify
    ''' <summary>
    ''' -1 until User_ID is set; Load refuses to continue without a real value.
    ''' </summary>
    Private iUserID As Integer
    Private user As clsUsers
    ''' <summary>
    ''' -1 means no preset type, so the combo box stays free; any other value selects and locks that
    ''' type.
    ''' </summary>
    Private iExTypeID As Integer
    Private ExType As clsExercise_Types
    ''' <summary>
    ''' Maps combo box text to exercise type ID; filled by util.FillComboBox and read on insert, on
    ''' grid fill and on update.
    ''' </summary>
    Private hashExercises As Hashtable
    ''' <summary>
    ''' True while the edit side of the form is in use, so a combo box change reloads the grid rows.
    ''' </summary>
    Private bEditMode As Boolean = False
    ''' <summary>
    ''' Cell values captured when a distance cell starts editing, put back if the edit ends with
    ''' text that does not parse.
    ''' </summary>
    Private sBeginEditMiles As String
    Private sBeginEditKilometers As String

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        iExTypeID = -1
        ' Both IDs start as unset; the properties must be assigned after construction and before
        ' the form is shown, since Load reads them.
        iUserID = -1
    End Sub

    ''' <summary>
    ''' Begin Intial Form Load Code.
    ''' </summary>
    Private Sub frmCourses_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every failure here, including the missing-user Throw below, lands in this method's
        ' Catch, is logged and is shown as a load error.
        Try
            Dim user As New clsUsers()
            'Set up the utility class.
            util = New clsUtilityLib()

            'Create an instance of course.
            courses = New clsCourses()
            'Set up the notify error message.
            notify = New clsNotify
            ' ExType must exist before FillExTypesComboBox runs, because that method sets its user
            ' ID and queries through it.
            ExType = New clsExercise_Types
            user = New clsUsers
            'Set the start point to the name textbox
            Me.ActiveControl = txtName

            'Fill the exercise types combobox.
            FillExTypesComboBox()

            'Set the form title text.
            If iUserID <> -1 Then
                ' GetUser loads the name for the title and the distance preference used below.
                user.User_ID = iUserID
                user.GetUser()
                'Set the form title text.
                Me.Text = "Add / Edit Courses (" & user.User_Name & ")"
                'Setup distance textboxes. Only allow one to be data entry.
                If user.Distance_Is_Miles = True Then
                    txtMiles.ReadOnly = False
                    txtKilometers.ReadOnly = True
                    bDistIsMiles = True
                Else
                    txtMiles.ReadOnly = True
                    txtKilometers.ReadOnly = False
                    bDistIsMiles = False
                End If

                Me.Text = "Add / Edit Courses (" & user.User_Name & ")"
            Else
                Throw New Exception("Program Error! No User ID passed into the form.")
            End If
        Catch ex As Exception
            Dim error_log As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", error_log.InsertError("frmCourses.frmCourses_Load->" & ex.Message), "Program Error")
        End Try
    End Sub


    ''' <summary>
    ''' Fill exercise types combobox.
    ''' </summary>
    Private Sub FillExTypesComboBox()
        Dim ExerciseTypes As DataSet
        Try
            ExerciseTypes = New Data.DataSet

            'Set the user id in the business object.
            If iUserID <> -1 Then
                ' The user ID is set before the query; the first argument passed is True only when
                ' no exercise type was preset.
                ExType.User_ID = iUserID

                'Get the exercise types from the db.
                ExerciseTypes = ExType.GetExerciseTypesWithInclude(iExTypeID = -1, False, clsExercise_Types.ExTypeWithWhat.Courses)

                'Call the utility combobox fill procedure.
                util.FillComboBox(cbExerciseType, ExerciseTypes, hashExercises, "Exercise_Type", "Exercise_Type_ID")

                'Set the index to the selected item from the other form if we are editing from there.
                If iExTypeID = -1 Then
                    ' This needs at least one type in the list: on an empty list, setting index 0
                    ' throws and the error is rethrown with this method's name.
                    cbExerciseType.SelectedIndex = 0
                    cbExerciseType.Enabled = True
                Else
                    ' The preset type is loaded to get its display text, which is then selected;
                    ' if no item matches, IndexOf gives -1 and nothing is selected. Locking the
                    ' box keeps added and edited courses under that type.
                    ExType.Exercise_Type_ID = iExTypeID
                    ExType.GetExerciseType()
                    'Set the exercise type combo box
                    cbExerciseType.SelectedIndex = cbExerciseType.Items.IndexOf(ExType.Exercise_Type)
                    cbExerciseType.Enabled = False
                End If
            Else
                notify.WarningNotification("No User ID was passed in to this form. Cannot retrieve Exercises!", "Missing Data Values")
            End If
        Catch ex As Exception
            ' Wraps the error with this method's name and keeps the original as the inner
            ' exception; the calling event handler logs it.
            Throw New Exception("frmCourses.FillExerciseTypesComboBox->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Begin Add Course Tab Code
    ''' </summary>
    Private Sub cmdInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsert.Click
        Try
            ' Disabled during the save to block a second click; the Finally re-enables it on every
            ' exit path.
            cmdInsert.Enabled = False
            'If required fields are entered then proceed..
            If txtName.Text.Trim <> "" Then
                ' Type ID and name are set first because CourseExists checks against both.
                courses.Exercise_Type_ID = hashExercises(cbExerciseType.Text)
                courses.Course_Name = txtName.Text.Trim
                'If no duplicates found then proceed.
                If courses.CourseExists() = False Then
                    ' A blank distance becomes -1. Both boxes are sent: the read-only one holds
                    ' the value converted from the other, so typing 3 in miles also sends
                    ' ComputeKilometers' result for 3.
                    courses.Course_Miles = IIf(txtMiles.Text.Trim <> "", txtMiles.Text.Trim, -1)
                    courses.Course_Kilometers = IIf(txtKilometers.Text.Trim <> "", txtKilometers.Text.Trim, -1)
                    courses.Course_Description = txtDescription.Text.Trim
                    courses.InsertCourse()

                    ' Answering no leaves the form open with the entered values still in place.
                    If notify.QuestionNotification("Course was inserted! Close Form?", "Success! - Close Form?") = True Then
                        Me.Close()
                    End If
                Else
                    notify.WarningNotification("Course already exists for this exercise!", "Duplicate Entry")
                End If
            Else
                notify.WarningNotification("Please enter a Course Name.", "Missing Data Values")
            End If

        Catch ex As Exception
            Dim error_log As New clsErrorHandler
            notify.ErrorNotification("Could not save Course.", error_log.InsertError("frmCourses.cmdInsert_Clicked->" & ex.Message), "Program Error")
        Finally
            cmdInsert.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Mouse over help tooltip textbox object.
    ''' </summary>
    Private Sub txtMiles_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMiles.MouseHover
        Try
            ' The tip text is set again on each hover; any failure is discarded.
            myToolTip.SetToolTip(txtMiles, "Used in the Add Exercise form, this value will be automatically entered in the miles field when the course is selected.")
        Catch ex As Exception
            ex = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Compute kilometers when miles value entered.
    ''' </summary>
    Private Sub txtMiles_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMiles.TextChanged
        Try
            Dim test As Double

            ' Only the editable box converts. Writing the other box raises its TextChanged too,
            ' but that box is read-only, so the conversion never bounces back.
            If txtMiles.ReadOnly = False Then
                ' An empty box converts to an empty one, as ComputeKilometers gives "" for it.
                If Double.TryParse(txtMiles.Text, test) = True Or txtMiles.Text = "" Then
                    txtKilometers.Text = util.ComputeKilometers(txtMiles.Text.Trim)
                Else
                    ' Removes the last character, assuming the bad one was just typed at the end.
                    ' Setting Text re-raises this event, so "3.1x" becomes "3.1" and kilometres
                    ' are recomputed.
                    txtMiles.Text = Strings.Left(txtMiles.Text, txtMiles.Text.Length - 1)
                    ' The cursor moves to the end so typing continues after the trimmed text.
                    txtMiles.SelectionStart = txtMiles.Text.Length
                End If
            End If
        Catch ex As Exception
            ' If conversion or trimming throws, kilometres shows 0 rather than a stale value.
            txtKilometers.Text = "0"
        End Try
    End Sub

    ''' <summary>
    ''' Mouse over help tooltip textbox object.
    ''' </summary>
    Private Sub txtKilometers_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKilometers.MouseHover
        Try
            myToolTip.SetToolTip(txtKilometers, "Used in the Add Exercise form, this value will be automatically entered in the kilometers field when the course is selected.")
        Catch ex As Exception
            ex = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Compute miles when kilometers value entered.
    ''' </summary>
    Private Sub txtKilometers_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKilometers.TextChanged
        Try
            Dim test As Double

            ' Mirror of the miles handler for users who type kilometres; the read-only check stops
            ' the two handlers from feeding each other.
            If txtKilometers.ReadOnly = False Then
                If Double.TryParse(txtKilometers.Text, test) = True Or txtKilometers.Text = "" Then
                    txtMiles.Text = util.ComputeMiles(txtKilometers.Text.Trim)
                Else
                    ' Same trimming as miles: "5k" becomes "5"; an emptied box empties miles.
                    txtKilometers.Text = Strings.Left(txtKilometers.Text, txtKilometers.Text.Length - 1)
                    txtKilometers.SelectionStart = txtKilometers.Text.Length
                End If
            End If
        Catch ex As Exception
            ' On any failure, miles shows 0 rather than a stale value.
            txtMiles.Text = "0"
        End Try
    End Sub

    ''' <summary>
    ''' Tab setup code.
    ''' </summary>
    Private Sub tabAddCourse_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabAddCourse.Enter
        Try
            ' Leaving edit mode stops combo box changes from reloading the grid while a course is
            ' being added.
            bEditMode = False
            ' Under Mono the page's Enter also runs on each focus move inside it: only focus that
            ' comes from outside the page is put in the name box.
            If Not tabAddCourse.ContainsFocus Then
                Me.ActiveControl = txtName
                txtName.SelectAll()
            End If
        Catch ex As Exception
            Dim error_log As New clsErrorHandler
            notify.ErrorNotification("Could not open page.", error_log.InsertError("frmCourses.tabAddCourse_Enter->" & ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Tab setup code.
    ''' </summary>
    Private Sub tabAddCourse_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabAddCourse.Leave
        Try
            'Setup the programms courses editing.
            bEditMode = True
            dgvCourses.Rows.Clear()
            dgvCourses.Columns.Clear()
            SetupCourseDataGrid()
            PopulateCourseDataGrid()
        Catch ex As Exception
            Dim error_log As New clsErrorHandler
            notify.ErrorNotification("Could not open page.", error_log.InsertError("frmCourses.tabAddCourse_Leave->" & ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Setup the course exercise data grid.
    ''' </summary>
    Private Sub SetupCourseDataGrid()
        Try
            Dim tbox As DataGridViewTextBoxColumn
            Dim tbox2 As DataGridViewTextBoxColumn
            Dim tbox3 As DataGridViewTextBoxColumn
            Dim tbox4 As DataGridViewTextBoxColumn
            Dim cbox As DataGridViewCheckBoxColumn
            Dim tbox5 As DataGridViewTextBoxColumn

            'Set the style for the column headers.
            With Me.dgvCourses.ColumnHeadersDefaultCellStyle
                .BackColor = Color.Navy
                .ForeColor = Color.White
                .Font = New Font(dgvCourses.Font, FontStyle.Bold)
            End With

            'Set the top level properties.
            With Me.dgvCourses
                ' Editing starts as soon as a cell is entered, which raises CellBeginEdit, so the
                ' distance pair is captured before any change.
                .EditMode = DataGridViewEditMode.EditOnEnter
                .Name = "dgvCourses"
                .Location = New System.Drawing.Point(8, 8)
                .Size = New System.Drawing.Size(500, 300)
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
                .CellBorderStyle = DataGridViewCellBorderStyle.Single
                .GridColor = SystemColors.ActiveBorder
                .RowHeadersVisible = False

                ' Create the Course name column.
                tbox = New DataGridViewTextBoxColumn
                tbox.HeaderText = "Course"
                tbox.Name = "Course_Name"
                dgvCourses.Columns.Add(tbox)

                'Create the miles column.
                tbox2 = New DataGridViewTextBoxColumn
                tbox2.HeaderText = "Miles"
                tbox2.Name = "Course_Miles"
                ' As with the text boxes, only the user's chosen unit is editable; CellEndEdit
                ' fills the other unit.
                tbox2.ReadOnly = Not bDistIsMiles
                dgvCourses.Columns.Add(tbox2)

                'Create the kilometers column.
                tbox3 = New DataGridViewTextBoxColumn
                tbox3.HeaderText = "Kilometers"
                tbox3.Name = "Course_Kilometers"
                tbox3.ReadOnly = bDistIsMiles
                dgvCourses.Columns.Add(tbox3)

                ' Create the description column.
                tbox4 = New DataGridViewTextBoxColumn
                tbox4.HeaderText = "Description"
                tbox4.Name = "Course_Description"
                dgvCourses.Columns.Add(tbox4)

                ' Create the is active column.
                cbox = New DataGridViewCheckBoxColumn
                cbox.HeaderText = "Active"
                cbox.Name = "Is_Active"
                dgvCourses.Columns.Add(cbox)

                ' Create the hidden course id column.
                tbox5 = New DataGridViewTextBoxColumn
                ' Hidden, but it carries the key each row is saved under; cmdUpdate_Click reads it
                ' by column name.
                tbox5.HeaderText = "Course_ID"
                tbox5.Name = "Course_ID"
                tbox5.Visible = False
                dgvCourses.Columns.Add(tbox5)

                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .MultiSelect = False
                .BackgroundColor = Color.Honeydew
                .Dock = DockStyle.Fill
            End With
        Catch ex As Exception
            Throw New Exception("frmCourses.SetupCourseDataGrid->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Populate the program course edit data grid.
    ''' </summary>
    Private Sub PopulateCourseDataGrid()
        Dim dsCourses As DataSet
        Dim x As Integer
        ' Six slots, one per grid column in SetupCourseDataGrid's order; the indices below must
        ' keep that order.
        Dim psCourses(5) As Object

        Try
            dsCourses = New DataSet
            x = 0

            'Set the course for the specific exercise.
            courses.Exercise_Type_ID = hashExercises(cbExerciseType.Text)

            'Get the courses.
            dsCourses = courses.GetCourses(False)

            ' Rows come from the type now shown in the combo box; an empty result adds no rows.
            For x = 0 To dsCourses.Tables(0).Rows.Count - 1
                psCourses(0) = util.DsStrField(dsCourses.Tables(0), x, "Course_Name", False, Nothing)
                psCourses(1) = util.DsStrField(dsCourses.Tables(0), x, "Course_Miles", False, Nothing)
                psCourses(2) = util.DsStrField(dsCourses.Tables(0), x, "Course_Kilometers", False, Nothing)
                psCourses(3) = util.DsStrField(dsCourses.Tables(0), x, "Course_Description", False, Nothing)
                ' A Boolean for the Active checkbox column: Mono's check box cell ticks no text.
                psCourses(4) = CBool(util.BoolToString(util.DsStrField(dsCourses.Tables(0), x, "Is_Active", False, Nothing), "True", "False"))
                psCourses(5) = util.DsIntField(dsCourses.Tables(0), x, "Course_ID", 0)

                'Add the row.
                dgvCourses.Rows.Add(psCourses)
            Next
        Catch ex As Exception
            Throw New Exception("frmCourses.PopulateCourseDataGrid->" & ex.Message, ex)
        End Try
    End Sub

    Private Sub cbExerciseType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbExerciseType.SelectedIndexChanged
        Try
            ' Only rows are replaced; the columns built when the add tab was left stay as they
            ' are.
            If bEditMode = True Then
                dgvCourses.Rows.Clear()
                PopulateCourseDataGrid()
            End If
        Catch ex As Exception
            Dim error_log As New clsErrorHandler
            notify.ErrorNotification("Could retrieve Courses.", error_log.InsertError("frmCourses.cbExerciseType_SelectedIndexChanged->" & ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Update the courses.
    ''' </summary>
    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        Try
            Dim row As DataRow
            Dim updateTable As DataTable
            Dim cDictionary As Hashtable
            Dim intRowCounter As Integer

            cDictionary = New Hashtable
            cmdUpdate.Enabled = False
            updateTable = BuildCoursesDataTable()

            ' Every row is checked before anything is written: the first empty or duplicate name
            ' shows a warning and exits, and because UpdateCourses runs only after the loop, no
            ' row is saved. Exit Sub still passes through Finally, so the button is enabled again.
            For intRowCounter = 0 To dgvCourses.Rows.Count - 1
                'Check for blank names.
                If Not dgvCourses.Rows(intRowCounter).Cells("Course_ID").Value = Nothing And Not dgvCourses.Rows(intRowCounter).Cells("Course_Name").Value = Nothing Then
                    'Check for duplicate names.
                    Try
                        ' Hashtable.Add throws when the key is already present, so a second row
                        ' with the same name lands in the Catch. Default string key equality is
                        ' case-sensitive, so names differing only in case both pass.
                        cDictionary.Add(dgvCourses.Rows(intRowCounter).Cells("Course_Name").Value, dgvCourses.Rows(intRowCounter).Cells("Course_ID").Value)
                    Catch ex As Exception
                        notify.WarningNotification("Update Failed! Can't have duplicate Course Names.", "Duplicate Values")
                        Exit Sub
                    End Try

                    'Build the courses to be updated.
                    row = updateTable.NewRow
                    row("Course_ID") = dgvCourses.Rows(intRowCounter).Cells("Course_ID").Value
                    ' Every row is saved under the type chosen in the combo box, the same one
                    ' PopulateCourseDataGrid loaded.
                    row("Exercise_Type_ID") = hashExercises(cbExerciseType.Text)
                    row("Course_Name") = dgvCourses.Rows(intRowCounter).Cells("Course_Name").Value
                    ' A blank cell becomes -1, as on insert; other text is converted by the Double
                    ' column, which CellEndEdit has limited to values that parse.
                    row("Course_Miles") = IIf(dgvCourses.Rows(intRowCounter).Cells("Course_Miles").Value <> "", dgvCourses.Rows(intRowCounter).Cells("Course_Miles").Value, -1)
                    row("Course_Kilometers") = IIf(dgvCourses.Rows(intRowCounter).Cells("Course_Kilometers").Value <> "", dgvCourses.Rows(intRowCounter).Cells("Course_Kilometers").Value, -1)
                    row("Course_Description") = dgvCourses.Rows(intRowCounter).Cells("Course_Description").Value
                    ' The Integer Is_Active column stores whatever util.BoolValue returns for the
                    ' checkbox state.
                    row("Is_Active") = IIf(dgvCourses.Rows(intRowCounter).Cells("Is_Active").Value = True, util.BoolValue(True), util.BoolValue(False))
                    updateTable.Rows.Add(row) 'Add the row to the table.
                Else
                    ' Also reached when a row has no Course_ID, since such a row cannot be matched
                    ' to a stored course.
                    notify.WarningNotification("Update Failed! Can't have empty Course Names.", "Missing Data Values")
                    Exit Sub
                End If
            Next

            'Update the database'
            courses.UpdateCourses(updateTable)
            ' As on insert, answering no keeps the form open with the grid as saved.
            If notify.QuestionNotification("Courses Updated! Close Form?", "Success! - Close Form?") = True Then
                Me.Close()
            End If
        Catch ex As Exception
            Dim error_log As New clsErrorHandler
            notify.ErrorNotification("Could not save the Courses.", error_log.InsertError("frmCourses.cmdUpdate_Click->" & ex.Message), "Program Error")
        Finally
            cmdUpdate.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Build the courses table.
    ''' </summary>
    Private Function BuildCoursesDataTable() As Data.DataTable
        Try
            Dim col As DataColumn
            Dim table As New Data.DataTable("Courses")

            ' Column names and types must match what cmdUpdate_Click writes into each row;
            ' distances are Double, so they accept -1 for blank.
            col = New DataColumn("Course_ID", GetType(Integer))
            table.Columns.Add(col)
            col = New DataColumn("Exercise_Type_ID", GetType(Integer))
            table.Columns.Add(col)
            col = New DataColumn("Course_Name", GetType(String))
            table.Columns.Add(col)
            col = New DataColumn("Course_Miles", GetType(Double))
            table.Columns.Add(col)
            col = New DataColumn("Course_Kilometers", GetType(Double))
            table.Columns.Add(col)
            col = New DataColumn("Course_Description", GetType(String))
            table.Columns.Add(col)
            col = New DataColumn("Is_Active", GetType(Integer))
            table.Columns.Add(col)
            Return table
        Catch ex As Exception
            Throw New Exception("frmCourses.BuildCoursesDataTable->" & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Save the begin edit string values.
    ''' </summary>
    Private Sub dgvCourses_CellBeginEdit1(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvCourses.CellBeginEdit
        Try
            ' Columns 1 and 2 are Miles and Kilometers in SetupCourseDataGrid's order. Both values
            ' are saved, since a bad entry in either restores the pair.
            If e.ColumnIndex = 1 Or e.ColumnIndex = 2 Then
                sBeginEditMiles = dgvCourses.Rows(e.RowIndex).Cells("Course_Miles").Value
                sBeginEditKilometers = dgvCourses.Rows(e.RowIndex).Cells("Course_Kilometers").Value
            End If
        Catch ex As Exception
            Dim error_log As New clsErrorHandler
            notify.ErrorNotification("Could not edit the Courses.", error_log.InsertError("frmCourses.dgvCourses_CellBeginEdit->" & ex.Message), "Program Error")
        End Try

    End Sub

    ''' <summary>
    ''' Compute the miles or kilometers.
    ''' </summary>
    Private Sub dgvCourses_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCourses.CellEndEdit
        Try
            Dim dTest As Double
            ' Examples: typing 5 in Miles sets Kilometers from ComputeKilometers for 5; typing abc
            ' warns and restores both saved values; clearing Miles clears Kilometers too.
            If e.ColumnIndex = 1 Then
                If Double.TryParse(dgvCourses.Rows(e.RowIndex).Cells("Course_Miles").Value, dTest) = True Then
                    dgvCourses.Rows(e.RowIndex).Cells("Course_Kilometers").Value = util.ComputeKilometers(dgvCourses.Rows(e.RowIndex).Cells("Course_Miles").Value)
                Else
                    ' A cleared cell compares equal to "" under VB string comparison, so it is
                    ' treated as blank rather than invalid.
                    If Not dgvCourses.Rows(e.RowIndex).Cells("Course_Miles").Value = "" Then
                        notify.WarningNotification("Invalid value entered for Miles", "Invalid Value")
                        dgvCourses.Rows(e.RowIndex).Cells("Course_Miles").Value = sBeginEditMiles
                        dgvCourses.Rows(e.RowIndex).Cells("Course_Kilometers").Value = sBeginEditKilometers
                    Else
                        dgvCourses.Rows(e.RowIndex).Cells("Course_Kilometers").Value = ""
                    End If
                End If
            ElseIf e.ColumnIndex = 2 Then
                ' Same three cases for a Kilometers edit, with ComputeMiles filling Miles.
                If Double.TryParse(dgvCourses.Rows(e.RowIndex).Cells("Course_Kilometers").Value, dTest) = True Then
                    dgvCourses.Rows(e.RowIndex).Cells("Course_Miles").Value = util.ComputeMiles(dgvCourses.Rows(e.RowIndex).Cells("Course_Kilometers").Value)
                Else
                    If Not dgvCourses.Rows(e.RowIndex).Cells("Course_Kilometers").Value = "" Then
                        notify.WarningNotification("Invalid value entered for Kilometers", "Invalid Value")
                        dgvCourses.Rows(e.RowIndex).Cells("Course_Miles").Value = sBeginEditMiles
                        dgvCourses.Rows(e.RowIndex).Cells("Course_Kilometers").Value = sBeginEditKilometers
                    Else
                        dgvCourses.Rows(e.RowIndex).Cells("Course_Miles").Value = ""
                    End If
                End If
            End If
        Catch ex As Exception
            Dim error_log As New clsErrorHandler
            notify.ErrorNotification("Could not edit the Courses.", error_log.InsertError("frmCourses.dgvCourses_CellEndEdit->" & ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Set the user id for the form.
    ''' </summary>
    Public WriteOnly Property User_ID() As Integer
        Set(ByVal value As Integer)
            ' Must be set before the form loads; Load and FillExTypesComboBox both check it
            ' against -1.
            iUserID = value
        End Set
    End Property

    ''' <summary>
    ''' Set the exercise type id for the form.
    ''' </summary>
    Public WriteOnly Property Exercise_Type_ID() As Integer
        Set(ByVal value As Integer)
            ' Any value other than -1 makes the combo box preselect and lock that type when the
            ' form loads.
            iExTypeID = value
        End Set
    End Property
End Class
