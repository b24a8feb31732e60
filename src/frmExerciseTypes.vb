''' <summary>
''' Form for adding exercise types and for editing any of the user's types, inactive ones
''' included: name, calendar colour, the Include/Calculate flags and the user-defined fields.
''' The detail panel moves to whichever tab is shown. User_ID must be set before the form loads;
''' ExerciseChanged tells the caller to reload its type list.
''' </summary>
Public Class frmExerciseTypes

    ''' <summary>
    ''' The helper objects are created in Load, not here, so none of them may be used before the
    ''' form has loaded.
    ''' </summary>
    Dim util As clsUtilityLib
    Dim ExType As clsExercise_Types
    Dim notify As clsNotify

    Dim iUserID As Integer
    Dim user As clsUsers

    ''' <summary>
    ''' Maps each type name shown in cbExerciseType to its Exercise_Type_ID. FillComboBox fills it,
    ''' and LoadExerciseType reads it by the combo's text. It is the only name-to-ID lookup the form
    ''' has.
    ''' </summary>
    Dim hashExercises As Hashtable

    ''' <summary>
    ''' Set by each successful insert or update and never cleared, so ExerciseChanged stays true for
    ''' the rest of the form's life.
    ''' </summary>
    Dim bExerciseChanged As Boolean = False
    ''' <summary>
    ''' New fields get negative IDs until they are stored.
    ''' </summary>
    Dim iNewFieldID As Integer = -1
    ''' <summary>
    ''' How many fields the loaded type had when it was read. cmdSave_Click compares it with the
    ''' stored IDs still in the grid to see whether any were removed. It is zero for a cleared
    ''' detail.
    ''' </summary>
    Dim iStoredFieldCount As Integer = 0

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' -1 means no user was given, and Load refuses to go on with it, so callers must set
        ' User_ID between New and Show.
        iUserID = -1
    End Sub

    Private Sub frmExerciseTypes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            util = New clsUtilityLib
            ExType = New clsExercise_Types
            notify = New clsNotify
            user = New clsUsers

            If iUserID <> -1 Then
                user.User_ID = iUserID
                user.GetUser()
                Me.Text = "Add / Edit Exercise Types (" & user.User_Name & ")"
            Else
                ' Thrown inside the Try so that the form's own handler logs it and shows the error
                ' with its ID.
                Throw New Exception("Program Error! No User ID passed into the form.")
            End If

            ' The grid's columns must exist before ClearDetail or any load adds rows. Rows are
            ' added as three values in column order and are read back by column name.
            SetupFieldsDataGrid()
            FillExTypeComboBox()
            ClearDetail()

        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", _
                                     err.InsertError("frmExerciseTypes.frmExerciseTypes_Load->" & ex.Message), _
                                     "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Lists every type of the user, inactive ones included.
    ''' </summary>
    Private Sub FillExTypeComboBox()
        Try
            ExType.User_ID = iUserID
            util.FillComboBox(cbExerciseType, ExType.GetExerciseTypes(False, False), hashExercises, "Exercise_Type", "Exercise_Type_ID")
            ' The list can only be used on the edit tab; on the add tab it is filled but stays
            ' disabled.
            cbExerciseType.Enabled = (TabControl1.SelectedTab Is tabEditExType)
        Catch ex As Exception
            ' Wrapped with the method name and rethrown, so the caller's handler logs the whole
            ' path of calls in one message.
            Throw New Exception("frmExerciseTypes.FillExTypeComboBox->" & ex.Message, ex)
        End Try
    End Sub

    Private Sub SetupFieldsDataGrid()
        Try
            With dgvFields.ColumnHeadersDefaultCellStyle
                .BackColor = Color.Navy
                .ForeColor = Color.White
                .Font = New Font(dgvFields.Font, FontStyle.Bold)
            End With

            With dgvFields
                .RowHeadersVisible = False

                Dim txtNameCol As New DataGridViewTextBoxColumn
                txtNameCol.HeaderText = "Field Name"
                txtNameCol.Name = "Field_Name"
                txtNameCol.Width = 150
                .Columns.Add(txtNameCol)

                Dim chkIsActiveCol As New DataGridViewCheckBoxColumn
                chkIsActiveCol.HeaderText = "Active"
                chkIsActiveCol.Name = "Is_Active"
                .Columns.Add(chkIsActiveCol)

                Dim txtIDCol As New DataGridViewTextBoxColumn
                txtIDCol.Name = "Field_ID"
                txtIDCol.Visible = False
                .Columns.Add(txtIDCol)

                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .MultiSelect = False
                .BackgroundColor = Color.Honeydew
            End With
        Catch ex As Exception
            Throw New Exception("frmExerciseTypes.SetupFieldsDataGrid->" & ex.Message, ex)
        End Try
    End Sub

    Private Sub ClearDetail()
        txtExerciseType.Text = ""
        ' These are the values a new type starts with: red, distance and pace on, and the other
        ' includes off.
        lblColorPreview.BackColor = Color.Red
        chkIncEquipment.Checked = False
        chkIncWorkoutTypes.Checked = False
        chkIncCourses.Checked = False
        chkIncDistance.Checked = True
        chkCalcPace.Checked = True
        ' A new type is saved as active because cmdSave_Click copies this box, which stays ticked
        ' but hidden on the add tab.
        chkIsActive.Checked = True
        chkIsActive.Visible = False
        dgvFields.Rows.Clear()
        ' Resets the stored count so that a cleared detail never looks like a type whose fields
        ' were removed.
        iStoredFieldCount = 0
    End Sub

    Private Sub LoadExerciseType()
        Try
            ' An unknown name gives Nothing from the Hashtable, and CInt(Nothing) is 0, so the
            ' lookup itself does not fail on a missing key.
            ExType.Exercise_Type_ID = CInt(hashExercises(cbExerciseType.Text))
            ExType.GetExerciseType()

            txtExerciseType.Text = ExType.Exercise_Type
            lblColorPreview.BackColor = ExType.Calendar_Color
            chkIncEquipment.Checked = ExType.Inc_Equipment
            chkIncWorkoutTypes.Checked = ExType.Inc_Workout_Types
            chkIncCourses.Checked = ExType.Inc_Courses
            chkIncDistance.Checked = ExType.Inc_Distance
            chkCalcPace.Checked = ExType.Calculate_Pace
            chkIsActive.Checked = ExType.Is_Active
            chkIsActive.Visible = True

            dgvFields.Rows.Clear()
            For Each fld As Field_Def In ExType.UserFields
                ' Values go in column order: name, active flag, then the hidden stored ID.
                dgvFields.Rows.Add(fld.FieldName, fld.IsActive, fld.FieldID)
            Next
            iStoredFieldCount = ExType.UserFields.Count
        Catch ex As Exception
            Throw New Exception("frmExerciseTypes.LoadExerciseType->" & ex.Message, ex)
        End Try
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            ' Moving the one detail panel onto the shown tab lets both tabs share the same
            ' controls, and so the same save code.
            pnlDetail.Parent = TabControl1.SelectedTab
            cbExerciseType.Enabled = (TabControl1.SelectedTab Is tabEditExType)
            ' If index 0 is already selected, setting it again raises no SelectedIndexChanged, so
            ' the type is loaded here directly. Otherwise, setting the index raises the event, and
            ' its handler loads the type.
            If TabControl1.SelectedTab Is tabEditExType AndAlso cbExerciseType.Items.Count > 0 Then
                If cbExerciseType.SelectedIndex = 0 Then
                    LoadExerciseType()
                Else
                    cbExerciseType.SelectedIndex = 0
                End If
            Else
                ' The add tab, or an edit tab with no types to pick, starts from a blank detail.
                ClearDetail()
            End If
        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not open page.", _
                                     err.InsertError("frmExerciseTypes.TabControl1_SelectedIndexChanged->" & ex.Message), _
                                     "Program Error")
        End Try
    End Sub

    Private Sub cbExerciseType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbExerciseType.SelectedIndexChanged
        Try
            ' Guarded by the tab because the list is refilled on the add tab too, and loading
            ' there would put a stored type into the add form.
            If TabControl1.SelectedTab Is tabEditExType Then LoadExerciseType()
        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not retrieve the Exercise Type.", _
                                     err.InsertError("frmExerciseTypes.cbExerciseType_SelectedIndexChanged->" & ex.Message), _
                                     "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Pace and speed only matter with a distance.
    ''' </summary>
    Private Sub chkIncDistance_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncDistance.CheckedChanged
        ' For example, unticking distance unticks pace and greys it out. Ticking distance again
        ' only re-enables pace and leaves it unticked.
        chkCalcPace.Enabled = chkIncDistance.Checked
        If Not chkIncDistance.Checked Then chkCalcPace.Checked = False
    End Sub

    Private Sub cmdColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdColor.Click
        Try
            ' The dialog opens on the current colour. On Cancel, the preview, which is what gets
            ' saved, is left as it was.
            ColorDialog1.Color = lblColorPreview.BackColor
            If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                lblColorPreview.BackColor = ColorDialog1.Color
            End If
        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not set the colour.", err.InsertError("frmExerciseTypes.cmdColor_Click->" & ex.Message), "Program Error")
        End Try
    End Sub

    Private Sub cmdAddField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddField.Click
        ' Each new row gets the next negative ID: -1, then -2, and so on. The counter is never
        ' reset, so IDs stay distinct across types edited in one session, and cmdSave_Click never
        ' counts these rows as stored.
        dgvFields.Rows.Add("", True, iNewFieldID)
        iNewFieldID -= 1
    End Sub

    Private Sub cmdRemoveField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveField.Click
        ' Only the grid row goes here; a stored field is deleted when the type is saved, after the
        ' question in cmdSave_Click.
        If dgvFields.CurrentRow IsNot Nothing Then dgvFields.Rows.Remove(dgvFields.CurrentRow)
    End Sub

    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        Try
            ' The order matters because the fields are saved in grid order.
            util.MoveRowUpInDataGridView(dgvFields)
        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not move the row.", err.InsertError("frmExerciseTypes.cmdUp_Click->" & ex.Message), "Program Error")
        End Try
    End Sub

    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        Try
            util.MoveRowDownInDataGridView(dgvFields)
        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not move the row.", err.InsertError("frmExerciseTypes.cmdDown_Click->" & ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Adds a new type on the add tab, or updates the selected one on the edit tab. The fields
    ''' are stored in grid order; stored fields left out of the list are deleted with their values.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            Dim aFields As New ArrayList
            Dim hash As New Hashtable
            Dim fld As Field_Def
            Dim iStoredKept As Integer = 0
            ' The tab, not the selection, decides between insert and update.
            Dim bAdd As Boolean = (TabControl1.SelectedTab Is tabAddExType)
            ' On the edit tab, the combo still holds the name the type was loaded under, and the
            ' duplicate check compares that with the new name.
            Dim sOldName As String = If(bAdd, "", cbExerciseType.Text)

            ' Disabled against a second click while saving. The Finally turns it back on along
            ' every path, including the early Exit Subs.
            cmdSave.Enabled = False
            ' Commits a cell that is still being edited, so a name typed but not yet left is read
            ' below.
            dgvFields.EndEdit()
            If txtExerciseType.Text.Trim = "" Then
                notify.WarningNotification("Please enter an Exercise Type.", "Missing Data Values")
                Exit Sub
            End If

            For Each row As DataGridViewRow In dgvFields.Rows
                fld = New Field_Def
                ' A new row's empty cell holds Nothing, and appending an empty string turns that
                ' into text before Trim.
                fld.FieldName = (CStr(row.Cells("Field_Name").Value) & "").Trim
                fld.IsActive = (row.Cells("Is_Active").Value = True)
                fld.FieldID = CInt(row.Cells("Field_ID").Value)
                ' The Hashtable compares names case-sensitively, so Sets twice fails but Sets and
                ' sets both pass. Nothing is saved if any row fails.
                If fld.FieldName = "" Or hash.ContainsKey(fld.FieldName) Then
                    notify.WarningNotification("Save Failed! Field names can't be empty or repeated.", "Missing Data Values")
                    Exit Sub
                End If
                hash.Add(fld.FieldName, fld.FieldID)
                ' Counts the stored fields still listed. For example, a type loaded with three
                ' fields, with one stored row removed and one new row added, gives 2. That is
                ' below the stored count of 3, so the removal question is asked.
                If fld.FieldID > 0 Then iStoredKept += 1
                aFields.Add(fld)
            Next

            ExType.User_ID = iUserID
            ExType.Exercise_Type = txtExerciseType.Text.Trim
            ExType.Calendar_Color = lblColorPreview.BackColor
            ExType.Inc_Equipment = chkIncEquipment.Checked
            ExType.Inc_Workout_Types = chkIncWorkoutTypes.Checked
            ExType.Inc_Courses = chkIncCourses.Checked
            ExType.Inc_Distance = chkIncDistance.Checked
            ExType.Calculate_Pace = chkCalcPace.Checked
            ExType.Is_Active = chkIsActive.Checked
            ExType.UserFields = aFields

            ' A renamed type must not take the name of another; its own name always exists.
            If Not String.Equals(sOldName, ExType.Exercise_Type, StringComparison.OrdinalIgnoreCase) AndAlso ExType.ExerciseTypeExists() Then
                notify.WarningNotification("This Exercise Type already exists.", "Duplicate Entry")
                Exit Sub
            End If

            If bAdd Then
                ExType.InsertExerciseType()
            Else
                ' Asked only when editing and a stored field has gone. Answering No leaves the
                ' database untouched.
                If iStoredKept < iStoredFieldCount AndAlso _
                   Not notify.QuestionNotification("Values recorded for the removed fields will be deleted. Continue?", "Remove Fields?") Then
                    Exit Sub
                End If
                ExType.UpdateExerciseType()
            End If
            ' Set before the closing question, so the caller reloads its list whether or not the
            ' form is closed now.
            bExerciseChanged = True

            If notify.QuestionNotification("Exercise Type was " & If(bAdd, "inserted", "updated") & "! Close Form?", "Success! - Close Form?") Then
                Me.Close()
            Else
                FillExTypeComboBox()
                ' After an update, the list is refilled and the type is reselected under its new
                ' name.
                If bAdd Then ClearDetail() Else cbExerciseType.SelectedIndex = cbExerciseType.Items.IndexOf(ExType.Exercise_Type)
            End If
        Catch ex As Exception
            Dim err As New clsErrorHandler
            ' The ID that InsertError returns is the one the error dialog shows.
            notify.ErrorNotification("Could not save the Exercise Type.", err.InsertError("frmExerciseTypes.cmdSave_Click->" & ex.Message), "Program Error")
        Finally
            cmdSave.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Must be set before the form is shown. Load checks it, and FillExTypeComboBox and
    ''' cmdSave_Click use it again.
    ''' </summary>
    Public WriteOnly Property User_ID() As Integer
        Set(ByVal Value As Integer)
            iUserID = Value
        End Set
    End Property

    Public ReadOnly Property ExerciseChanged() As Boolean
        Get
            Return bExerciseChanged
        End Get
    End Property

End Class
