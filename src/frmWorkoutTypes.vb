''' <summary>
''' Form for adding workout types under an exercise type and then editing one user's existing
''' workout types. The caller sets User_ID, and optionally Exercise_Type_ID, before the form loads.
''' Load then builds the helper objects, reads the user and fills the exercise-type combo box;
''' hashExercises turns the combo's text back into an exercise type ID. The add tab inserts one new
''' name after a duplicate check. Leaving that tab turns on edit mode and rebuilds the grid, which
''' the combo then keeps in step. Update writes the grid rows back in their displayed order.
''' </summary>
Public Class frmWorkoutTypes

    ''' <summary>
    ''' These helpers stay Nothing until the Load handler creates them, so every handler that uses
    ''' them relies on Load having run first.
    ''' </summary>
    Dim util As clsUtilityLib
    Dim workout As clsWorkout_Types
    Dim notify As clsNotify

    ''' <summary>
    ''' -1 means no user was given; Load treats that as a program error and refuses to fill the
    ''' combo box.
    ''' </summary>
    Dim iUserID As Integer
    Dim user As clsUsers

    ''' <summary>
    ''' -1 lets the user pick any exercise type; any other value locks the combo box to that type.
    ''' </summary>
    Dim iExTypeID As Integer
    Dim ExType As clsExercise_Types

    ''' <summary>
    ''' Lookup from the combo box's displayed text to its Exercise_Type_ID, used by both insert and
    ''' grid filling.
    ''' </summary>
    Dim hashExercises As Hashtable

    ''' <summary>
    ''' False while the add tab is in use and True after leaving it; only in edit mode does a combo
    ''' change reload the grid.
    ''' </summary>
    Dim bEditMode As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        'assign the default user in case we have no input
        iExTypeID = -1
        iUserID = -1

    End Sub

    ''' <summary>
    ''' Reads iUserID and iExTypeID once, so the properties must be set before the form is shown;
    ''' later changes have no effect.
    ''' </summary>
    Private Sub frmWorkoutTypes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            util = New clsUtilityLib
            workout = New clsWorkout_Types
            notify = New clsNotify
            ExType = New clsExercise_Types
            user = New clsUsers

            ' The name box gets focus first, since adding is the default task.
            Me.ActiveControl = txtWorkoutType

            If iUserID <> -1 Then
                user.User_ID = iUserID
                user.GetUser()
                Me.Text = "Add / Edit Workout Type (" & user.User_Name & ")"
            Else
                ' Thrown straight into the Catch below, so a missing user is logged and shown
                ' instead of escaping the form.
                Throw New Exception("Program Error! No User ID passed into the form.")
            End If

            ' Filled after the user is read so the query runs for that user's ID.
            FillExTypesComboBox()

        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", _
                                     err.InsertError("frmWorkoutTypes.frmWorkoutType_Load->" & ex.Message), _
                                     "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Errors are rethrown with this method's name prefixed, so Load's handler logs the whole call
    ''' chain in one message.
    ''' </summary>
    Private Sub FillExTypesComboBox()
        Try
            Dim ds As New DataSet
            If iUserID <> -1 Then
                ExType.User_ID = iUserID
                ' The first argument is True exactly when no exercise type was passed in.
                ds = ExType.GetExerciseTypesWithInclude((iExTypeID = -1), False, clsExercise_Types.ExTypeWithWhat.WorkoutType)
                util.FillComboBox(cbExerciseType, ds, hashExercises, "Exercise_Type", "Exercise_Type_ID")

                If iExTypeID = -1 Then
                    ' With no type passed in, the first entry is preselected and the user may
                    ' change it.
                    cbExerciseType.SelectedIndex = 0
                    cbExerciseType.Enabled = True
                Else
                    ' we are coming from the Edit Exercise form and the Combo box should 
                    ' have this as a "selected" entity
                    ExType.Exercise_Type_ID = iExTypeID
                    ExType.GetExerciseType()
                    ' The passed-in type is found by matching its name among the list items;
                    ' disabling the box then keeps the new workout type under that exercise type.
                    cbExerciseType.SelectedIndex = cbExerciseType.Items.IndexOf(ExType.Exercise_Type)
                    cbExerciseType.Enabled = False
                End If
            Else
                ' this is an empty dataset. Need to notify user!!
                notify.WarningNotification("No User ID was passed in to this form. Cannot retrieve Exercises!", _
                                           "Missing Data Values")
            End If

        Catch ex As Exception
            Throw New Exception("frmWorkoutTypes.FillExerciseTypesComboBox->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The button is disabled while the save runs and re-enabled in Finally, whether the insert
    ''' succeeds, warns or fails.
    ''' </summary>
    Private Sub cmdInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsert.Click
        Try
            cmdInsert.Enabled = False
            ' A name that is blank after trimming is refused with a warning and nothing is saved.
            If txtWorkoutType.Text.Trim() <> "" Then
                ' The exercise type ID comes from the combo text through hashExercises, not from
                ' the selected index.
                workout.Exercise_Type_ID = CInt(hashExercises.Item(cbExerciseType.Text))
                workout.Workout_Type = txtWorkoutType.Text.Trim()

                ' The duplicate check runs before inserting; an existing name for this exercise
                ' type only gives a warning.
                If Not workout.WorkoutExists() Then
                    workout.InsertWorkoutType()
                    ' If the user declines to close, the form stays open with the typed name still
                    ' in the box.
                    If notify.QuestionNotification("Workout Type was inserted! Close Form?", _
                                                       "Success! - Close Form?") Then
                        Me.Close()
                    End If

                Else
                    notify.WarningNotification("Workout Type already exists for this exercise", _
                                               "Duplicate Entry")
                End If
            Else
                notify.WarningNotification("Please enter a Workout Type.", _
                                           "Missing Data Values")
            End If

        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not save Workout.", _
                                     err.InsertError("frmWorkoutTypes.cmdInsert_Clicked->" & ex.Message), _
                                     "Program Error")
        Finally
            cmdInsert.Enabled = True
        End Try
    End Sub

    Private Sub tabAddWorkoutType_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabAddWorkoutType.Enter
        Try
            ' Turning edit mode off here stops combo changes on the add tab from touching the
            ' grid.
            bEditMode = False

            ' Under Mono the page's Enter also runs on each focus move inside it: only focus that
            ' comes from outside the page is put in the name box.
            If Not tabAddWorkoutType.ContainsFocus Then
                Me.ActiveControl = txtWorkoutType
                txtWorkoutType.SelectAll()
            End If

        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not open page.", _
                                     err.InsertError("frmWorkoutTypes.tabAddWorkoutType_Enter->" & ex.Message), _
                                     "Program Error")
        End Try
    End Sub

    Private Sub tabAddWorkoutType_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabAddWorkoutType.Leave
        Try
            ' Edit mode is set before the grid is filled so later combo changes reload it.
            bEditMode = True

            ' Rows and columns are cleared first because SetupWorkoutDataGrid adds its three
            ' columns on every call; without this, each visit would stack more columns.
            dgvWorkouts.Rows.Clear()
            dgvWorkouts.Columns.Clear()
            SetupWorkoutDataGrid()
            PopulateWorkoutDataGrid()

        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not open page.", _
                                     err.InsertError("frmWorkoutTypes.tabAddWorkoutType_Leave->" & ex.Message), _
                                     "Program Error")
        End Try
    End Sub

    Private Sub cbExerciseType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbExerciseType.SelectedIndexChanged
        Try
            ' Only rows are cleared here; the columns built on tab leave are kept and refilled for
            ' the newly selected exercise type.
            If bEditMode Then
                dgvWorkouts.Rows.Clear()
                PopulateWorkoutDataGrid()
            End If
        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could retrieve Workouts.", _
                                     err.InsertError("frmWorkoutTypes.cbExerciseType_SelectedIndexChanged->" & ex.Message), _
                                     "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Column order must match PopulateWorkoutDataGrid's array (0 name, 1 active, 2 ID), and column
    ''' names must match the cell lookups in cmdUpdate_Click.
    ''' </summary>
    Private Sub SetupWorkoutDataGrid()
        Try
            'style the column header
            With dgvWorkouts.ColumnHeadersDefaultCellStyle
                .BackColor = Color.Navy
                .ForeColor = Color.White
                .Font = New Font(dgvWorkouts.Font, FontStyle.Bold)
            End With

            With dgvWorkouts
                .EditMode = DataGridViewEditMode.EditOnEnter
                .Name = "dgvWorkouts"
                .Location = New Point(8, 8)
                .Size = New Size(500, 300)
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
                .CellBorderStyle = DataGridViewCellBorderStyle.Single
                .GridColor = SystemColors.ActiveBorder
                .RowHeadersVisible = False

                Dim txtWorkoutCol As New DataGridViewTextBoxColumn
                txtWorkoutCol.HeaderText = "Workout Type"
                txtWorkoutCol.Name = "Workout_Type"
                .Columns.Add(txtWorkoutCol)

                Dim chkIsActiveCol As New DataGridViewCheckBoxColumn
                chkIsActiveCol.HeaderText = "Active"
                chkIsActiveCol.Name = "Is_Active"
                .Columns.Add(chkIsActiveCol)

                ' The hidden ID column carries each row's key so the update can identify existing
                ' records.
                Dim txtWorkoutTypeIDCol As New DataGridViewTextBoxColumn
                txtWorkoutTypeIDCol.HeaderText = "Workout_Type_ID"
                txtWorkoutTypeIDCol.Name = "Workout_Type_ID"
                txtWorkoutTypeIDCol.Visible = False
                .Columns.Add(txtWorkoutTypeIDCol)

                ' Single full-row selection gives the up/down buttons one selected row to move.
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .MultiSelect = False

                .BackgroundColor = Color.Honeydew
                .Dock = DockStyle.Fill
            End With
        Catch ex As Exception
            Throw New Exception("frmWorkoutTypes.SetupWorkoutDataGrid->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Expects SetupWorkoutDataGrid to have created the columns already; this only adds rows.
    ''' </summary>
    Private Sub PopulateWorkoutDataGrid()
        Try
            Dim ds As New DataSet
            Dim i As Integer = 0
            ' Three slots, indices 0 to 2, one per grid column; the array is reused because
            ' Rows.Add copies its values into the new row.
            Dim dsRow(2) As Object

            ' Loads workout types for whichever exercise type the combo currently shows.
            workout.Exercise_Type_ID = CInt(hashExercises.Item(cbExerciseType.Text))
            ds = workout.GetWorkoutTypes(False)

            For i = 0 To ds.Tables(0).Rows.Count - 1

                dsRow(0) = util.DsStrField(ds.Tables(0), i, "Workout_Type", False)
                ' A Boolean for the check box cell: Mono's ticks no "True"/"False" text.
                dsRow(1) = CBool(util.BoolToString(util.DsStrField(ds.Tables(0), i, "Is_Active"), _
                                                 "True", "False"))
                ' Workout_Type_ID is read as an integer with 0 passed as the last argument.
                dsRow(2) = util.DsIntField(ds.Tables(0), i, "Workout_Type_ID", 0)
                dgvWorkouts.Rows.Add(dsRow)
            Next
        Catch ex As Exception
            Throw New Exception("frmWorkoutTypes.PopulateWorkoutDataGrid->" & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        Try
            util.MoveRowUpInDataGridView(dgvWorkouts)
        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not move the row.", _
                                     err.InsertError("frmWorkoutTypes.cmdUp_Click->" & ex.Message), _
                                     "Program Error")
        End Try
    End Sub

    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        Try
            util.MoveRowDownInDataGridView(dgvWorkouts)
        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not move the row.", _
                                     err.InsertError("frmWorkoutTypes.cmdDown_Click->" & ex.Message), _
                                     "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' The outer Try/Finally re-enables the button even when the loop leaves through Exit Sub,
    ''' because Finally runs on Exit Sub too.
    ''' </summary>
    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        Try
            Dim i As Integer
            Dim workoutdt As DataTable
            Dim workoutdr As DataRow
            Dim hash As Hashtable

            Try
                ' Used only to catch duplicate names: Hashtable.Add throws when a key is already
                ' present. For example, two rows named "Tempo" make the second Add throw, and the
                ' update stops before anything is saved.
                hash = New Hashtable
                cmdUpdate.Enabled = False
                ' The table is empty; every grid row that passes the checks becomes one new row in
                ' it.
                workoutdt = BuildWorkoutDataTable()

                ' Save the Data back into the datatable
                For i = 0 To (dgvWorkouts.Rows.Count - 1)
                    'make sure that the column (Workout Type) is not null. The primary
                    ' key (Workout_Type_ID), is only present when it is an existing record
                    If Not dgvWorkouts.Rows(i).Cells("Workout_Type_ID").Value = Nothing _
                    And Not dgvWorkouts.Rows(i).Cells("Workout_Type").Value = Nothing Then

                        Try
                            hash.Add(dgvWorkouts.Rows(i).Cells("Workout_Type").Value, _
                                          dgvWorkouts.Rows(i).Cells("Workout_Type_ID"))

                        Catch dup_val As Exception
                            ' Any duplicate aborts the whole update, so no partial set of rows
                            ' reaches the database.
                            notify.WarningNotification("Update Failed! Can't have duplicate Workout Types.", _
                                                       "Duplicate Values")
                            Exit Sub
                        End Try

                        workoutdr = workoutdt.NewRow()
                        workoutdr("Workout_Type_ID") = dgvWorkouts.Rows(i).Cells("Workout_Type_ID").Value
                        workoutdr("Workout_Type") = dgvWorkouts.Rows(i).Cells("Workout_Type").Value
                        ' Sort order is the row's position plus one, so the order left by the
                        ' up/down buttons is what gets saved. For example, the third grid row gets
                        ' 3.
                        workoutdr("Sort_Order") = (i + 1)
                        ' need to do this hokey thing because a null/nothing value causes the check 
                        ' box value to be indeterminate
                        workoutdr("Is_Active") = IIf(dgvWorkouts.Rows(i).Cells("Is_Active").Value = True, _
                                                         util.BoolValue(True), util.BoolValue(False))
                        workoutdt.Rows.Add(workoutdr)
                    Else
                        ' One row with no ID or no name cancels the entire update, not just that
                        ' row.
                        notify.WarningNotification("Update Failed! Can't have empty Workout Types.", _
                                                       "Missing Data Values")
                        Exit Sub
                    End If
                Next
                ' Save the data to the database here
                workout.UpdateWorkoutTypes(workoutdt)

                ' The close prompt is shown only after UpdateWorkoutTypes returns without
                ' throwing.
                If notify.QuestionNotification("Workouts Updated! Close Form?", _
                                                   "Success! - Close Form?") Then
                    Me.Close()
                End If

            Catch ex As Exception
                Dim err As New clsErrorHandler
                notify.ErrorNotification("Could not save the Workouts.", _
                                         err.InsertError("frmWorkoutTypes.cmdUpdate_Click->" & ex.Message), _
                                         "Program Error")
            End Try

        Finally
            cmdUpdate.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Builds only the schema; its column names must match those cmdUpdate_Click assigns. Is_Active
    ''' is Int32, so check box state is stored as the number util.BoolValue returns.
    ''' </summary>
    Private Function BuildWorkoutDataTable() As DataTable
        Try
            Dim emptytable As New DataTable("Workout_Types")
            Dim column As DataColumn


            column = New DataColumn("Workout_Type_ID", GetType(System.Int32))
            emptytable.Columns.Add(column)

            column = New DataColumn("Exercise_Type_ID", GetType(System.Int32))
            emptytable.Columns.Add(column)

            column = New DataColumn("Workout_Type", GetType(System.String))
            emptytable.Columns.Add(column)

            column = New DataColumn("Is_Active", GetType(System.Int32))
            emptytable.Columns.Add(column)

            column = New DataColumn("Sort_Order", GetType(System.Int32))
            emptytable.Columns.Add(column)

            Return emptytable
        Catch ex As Exception
            Throw New Exception("frmWorkoutTypes.BuildWorkoutDataTable->" & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' The tooltip text is set again on each hover, and any failure is dropped silently.
    ''' </summary>
    Private Sub cmdUp_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUp.MouseHover
        Try
            myToolTip.SetToolTip(cmdUp, "Move the selected workout up in the display order. This is the selection " & _
                                     "order in the Add Exercise form.")
        Catch ex As Exception
            ex = Nothing
        End Try
    End Sub

    Private Sub cmdDown_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDown.MouseHover
        Try
            myToolTip.SetToolTip(cmdDown, "Move the selected workout down in the display order. This is the selection " & _
                                     "order in the Add Exercise form.")
        Catch ex As Exception
            ex = Nothing
        End Try
    End Sub

    Private Sub txtWorkoutType_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWorkoutType.MouseHover
        Try
            ' Gives sample names to show what a workout type is.
            myToolTip.SetToolTip(txtWorkoutType, "For running, this could be Normal Run, Speed Work, " & _
                                                  "Fartlek, etc.")
        Catch ex As Exception
            ex = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Must be set before the form loads; if left at -1, Load reports a program error.
    ''' </summary>
    Public WriteOnly Property User_ID() As Integer
        Set(ByVal Value As Integer)
            iUserID = Value
        End Set
    End Property

    ''' <summary>
    ''' Optional; set it to open the form locked to one exercise type.
    ''' </summary>
    Public WriteOnly Property Exercise_Type_ID() As Integer
        Set(ByVal Value As Integer)
            iExTypeID = Value
        End Set
    End Property

End Class
