''' <summary>
''' Form for adding equipment under an exercise type that includes equipment, and for editing,
''' activating and reordering the existing items. User_ID must be set before the form loads;
''' Exercise_Type_ID, when set, fixes the exercise type.
''' </summary>
Public Class frmEquipment

    ''' <summary>
    ''' These objects are created in Load, not in the constructor, so any handler that uses them
    ''' depends on Load having run first.
    ''' </summary>
    Dim util As clsUtilityLib
    Dim equip As clsEquipment
    Dim notify As clsNotify

    ''' <summary>
    ''' -1 until the User_ID property is set. Load refuses to go on while it is still -1.
    ''' </summary>
    Dim iUserID As Integer
    Dim user As clsUsers

    ''' <summary>
    ''' -1 means no type was passed in, and the combo box stays free. Any other value preselects
    ''' that type and locks the combo box.
    ''' </summary>
    Dim iExTypeID As Integer
    Dim ExType As clsExercise_Types

    ''' <summary>
    ''' Maps each exercise type's display text to its ID. FillComboBox fills it, and insert,
    ''' populate and update read it to turn the combo text back into an ID. If two types share the
    ''' same text, only the first is listed and its ID is used.
    ''' </summary>
    Dim hashExercises As Hashtable

    ''' <summary>
    ''' False while the Add tab is active and True after leaving it. Only in edit mode does a change
    ''' of exercise type reload the grid.
    ''' </summary>
    Dim bEditMode As Boolean = False

    ''' <summary>
    ''' The -1 markers are set here, before a caller can set User_ID or Exercise_Type_ID and before
    ''' Load reads them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()

        ' -1 means "not passed in".
        iExTypeID = -1
        iUserID = -1
    End Sub

    Private Sub frmEquipment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            util = New clsUtilityLib
            equip = New clsEquipment
            notify = New clsNotify
            ExType = New clsExercise_Types
            user = New clsUsers

            Me.ActiveControl = txtMake

            ' With no user ID the exception goes to the Catch below. The form then shows the error
            ' but stays open with an empty type list.
            If iUserID <> -1 Then
                user.User_ID = iUserID
                user.GetUser()
                Me.Text = "Add / Edit Equipment (" & user.User_Name & ")"
            Else
                Throw New Exception("Program Error! No User ID passed into the form.")
            End If

            ' Runs after the user is loaded because it passes iUserID to ExType.
            FillExTypesComboBox()

        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", _
                                     err.InsertError("frmEquipment.frmEquipment_Load->" & ex.Message), _
                                     "Program Error")
        End Try
    End Sub

    Private Sub FillExTypesComboBox()
        Try
            Dim ds As DataSet
            ExType.User_ID = iUserID
            ' The first argument is True only when no type was passed in. The list is then turned
            ' into combo items plus hashExercises.
            ds = ExType.GetExerciseTypesWithInclude((iExTypeID = -1), False, clsExercise_Types.ExTypeWithWhat.Equipment)
            util.FillComboBox(cbExerciseType, ds, hashExercises, "Exercise_Type", "Exercise_Type_ID")

            If iExTypeID = -1 Then
                ' The first listed type is selected. With an empty list this assignment throws,
                ' and Load reports that as the error.
                cbExerciseType.SelectedIndex = 0
                cbExerciseType.Enabled = True
            Else
                ' Coming from the exercise form: its type is selected and locked.
                ExType.Exercise_Type_ID = iExTypeID
                ExType.GetExerciseType()
                ' IndexOf matches on the type's text. If that text is not among the listed items
                ' it returns -1, which leaves nothing selected.
                cbExerciseType.SelectedIndex = cbExerciseType.Items.IndexOf(ExType.Exercise_Type)
                cbExerciseType.Enabled = False
            End If
        Catch ex As Exception
            Throw New Exception("frmEquipment.FillExTypesComboBox->" & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsert.Click
        Try
            Dim fCost As Double = 0
            ' Disabled while saving to block a second click. The Finally re-enables it on every
            ' path, including the validation warnings.
            cmdInsert.Enabled = False
            If txtMake.Text.Trim() = "" Or txtModel.Text.Trim() = "" Then
                notify.WarningNotification("Please enter a Make and a Model.", "Missing Data Values")
            ElseIf txtCost.Text.Trim() <> "" And Not Double.TryParse(txtCost.Text.Trim(), fCost) Then
                notify.WarningNotification("The Cost must be a number.", "Invalid Data Values")
            Else
                ' The type ID comes from the selected text through hashExercises, not from the
                ' combo's index.
                equip.Exercise_Type_ID = CInt(hashExercises.Item(cbExerciseType.Text))
                equip.Equipment_Make = txtMake.Text.Trim()
                equip.Equipment_Model = txtModel.Text.Trim()
                equip.Equipment_Type = txtType.Text.Trim()
                equip.Equipment_Cost = fCost
                ' .Date drops the time of day, so the stored purchase date always falls at
                ' midnight.
                equip.Purchase_Date = dtpickPurchaseDate.Value.Date

                ' The warning text treats a duplicate as the same make and model under this
                ' exercise type. Nothing is inserted when one is found.
                If Not equip.EquipmentExists() Then
                    equip.InsertEquipment()
                    If notify.QuestionNotification("Equipment was inserted! Close Form?", "Success! - Close Form?") Then
                        Me.Close()
                    End If
                Else
                    notify.WarningNotification("This Make and Model already exists for this exercise.", "Duplicate Entry")
                End If
            End If
        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not save Equipment.", _
                                     err.InsertError("frmEquipment.cmdInsert_Click->" & ex.Message), _
                                     "Program Error")
        Finally
            cmdInsert.Enabled = True
        End Try
    End Sub

    Private Sub tabAddEquipment_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabAddEquipment.Enter
        bEditMode = False
    End Sub

    ''' <summary>
    ''' Runs each time the user leaves the Add tab, so the grid also shows equipment just inserted
    ''' there.
    ''' </summary>
    Private Sub tabAddEquipment_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabAddEquipment.Leave
        Try
            bEditMode = True
            ' The grid is rebuilt from the database, so unsaved grid edits are lost.
            dgvEquipment.Rows.Clear()
            ' The columns are cleared as well as the rows, because SetupEquipmentDataGrid adds
            ' every column again and would otherwise double them.
            dgvEquipment.Columns.Clear()
            SetupEquipmentDataGrid()
            PopulateEquipmentDataGrid()
        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not open page.", _
                                     err.InsertError("frmEquipment.tabAddEquipment_Leave->" & ex.Message), _
                                     "Program Error")
        End Try
    End Sub

    Private Sub cbExerciseType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbExerciseType.SelectedIndexChanged
        Try
            ' In add mode the grid is not in view, so reloading waits until the Add tab is left.
            If bEditMode Then
                dgvEquipment.Rows.Clear()
                PopulateEquipmentDataGrid()
            End If
        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not retrieve Equipment.", _
                                     err.InsertError("frmEquipment.cbExerciseType_SelectedIndexChanged->" & ex.Message), _
                                     "Program Error")
        End Try
    End Sub

    Private Sub SetupEquipmentDataGrid()
        Try
            With dgvEquipment.ColumnHeadersDefaultCellStyle
                .BackColor = Color.Navy
                .ForeColor = Color.White
                .Font = New Font(dgvEquipment.Font, FontStyle.Bold)
            End With

            With dgvEquipment
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
                .CellBorderStyle = DataGridViewCellBorderStyle.Single
                .GridColor = SystemColors.ActiveBorder
                .RowHeadersVisible = False

                ' The column order matches the row array in PopulateEquipmentDataGrid.
                For Each sCol As String In {"Equipment_Make", "Equipment_Model", "Equipment_Type", "Equipment_Cost", "Purchase_Date"}
                    Dim txtCol As New DataGridViewTextBoxColumn
                    txtCol.HeaderText = sCol.Replace("Equipment_", "").Replace("_", " ")
                    txtCol.Name = sCol
                    .Columns.Add(txtCol)
                Next

                Dim chkIsActiveCol As New DataGridViewCheckBoxColumn
                chkIsActiveCol.HeaderText = "Active"
                chkIsActiveCol.Name = "Is_Active"
                .Columns.Add(chkIsActiveCol)

                ' Hidden column that carries each row's ID through reordering, so cmdUpdate_Click
                ' can send it back with the row.
                Dim txtIDCol As New DataGridViewTextBoxColumn
                txtIDCol.Name = "Equipment_ID"
                txtIDCol.Visible = False
                .Columns.Add(txtIDCol)

                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .MultiSelect = False
                .BackgroundColor = Color.Honeydew
                .Dock = DockStyle.Fill
            End With
        Catch ex As Exception
            Throw New Exception("frmEquipment.SetupEquipmentDataGrid->" & ex.Message, ex)
        End Try
    End Sub

    Private Sub PopulateEquipmentDataGrid()
        Try
            Dim ds As DataSet
            Dim i As Integer
            ' Indexes 0 to 6 give seven slots, one per grid column in the order
            ' SetupEquipmentDataGrid adds them.
            Dim dsRow(6) As Object

            equip.Exercise_Type_ID = CInt(hashExercises.Item(cbExerciseType.Text))
            ds = equip.GetAllEquipment(False, False)

            For i = 0 To ds.Tables(0).Rows.Count - 1
                dsRow(0) = util.DsStrField(ds.Tables(0), i, "Equipment_Make")
                dsRow(1) = util.DsStrField(ds.Tables(0), i, "Equipment_Model")
                dsRow(2) = util.DsStrField(ds.Tables(0), i, "Equipment_Type")
                ' The cost is edited as a plain invariant number, the form the update writes.
                dsRow(3) = util.DsFltField(ds.Tables(0), i, "Equipment_Cost", 0).ToString(Globalization.CultureInfo.InvariantCulture)
                dsRow(4) = util.FormatDate("#" & util.DsStrField(ds.Tables(0), i, "Purchase_Date") & "#")
                ' Is_Active is read as text and passed through BoolToString. Stored -1, "True" or
                ' any non-zero number become "True", and blank or DBNull become "False". CBool
                ' then turns that text into the check box value.
                dsRow(5) = CBool(util.BoolToString(util.DsStrField(ds.Tables(0), i, "Is_Active"), "True", "False"))
                dsRow(6) = util.DsIntField(ds.Tables(0), i, "Equipment_ID", 0)
                dgvEquipment.Rows.Add(dsRow)
            Next
        Catch ex As Exception
            Throw New Exception("frmEquipment.PopulateEquipmentDataGrid->" & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        Try
            util.MoveRowUpInDataGridView(dgvEquipment)
        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not move the row.", err.InsertError("frmEquipment.cmdUp_Click->" & ex.Message), "Program Error")
        End Try
    End Sub

    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        Try
            util.MoveRowDownInDataGridView(dgvEquipment)
        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not move the row.", err.InsertError("frmEquipment.cmdDown_Click->" & ex.Message), "Program Error")
        End Try
    End Sub

    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        Try
            Dim i As Integer
            Dim equipdt As New DataTable("Equipment")
            Dim equipdr As DataRow
            Dim hash As New Hashtable

            cmdUpdate.Enabled = False
            For Each sCol As String In {"Equipment_ID", "Equipment_Make", "Equipment_Model", "Equipment_Type", "Equipment_Cost", "Purchase_Date"}
                equipdt.Columns.Add(sCol, GetType(System.String))
            Next
            equipdt.Columns.Add("Is_Active", GetType(System.Int32))
            equipdt.Columns.Add("Sort_Order", GetType(System.Int32))

            ' The grid order becomes Sort_Order, counted from 1. The third row is saved with 3, so
            ' moves made with Up and Down are kept by this save.
            For i = 0 To dgvEquipment.Rows.Count - 1
                With dgvEquipment.Rows(i)
                    ' CStr of an unset cell gives "", so a cell with no value counts as empty.
                    ' Exit Sub saves nothing, and the Finally still re-enables the button.
                    If CStr(.Cells("Equipment_Make").Value) = "" Or CStr(.Cells("Equipment_Model").Value) = "" Then
                        notify.WarningNotification("Update Failed! Can't have an empty Make or Model.", "Missing Data Values")
                        Exit Sub
                    End If
                    ' The key is make and model joined by a space, so make "A B" with model "C"
                    ' collides with make "A" with model "B C".
                    If hash.ContainsKey(.Cells("Equipment_Make").Value & " " & .Cells("Equipment_Model").Value) Then
                        notify.WarningNotification("Update Failed! Can't have duplicate Equipment.", "Duplicate Values")
                        Exit Sub
                    End If
                    hash.Add(.Cells("Equipment_Make").Value & " " & .Cells("Equipment_Model").Value, .Cells("Equipment_ID").Value)

                    equipdr = equipdt.NewRow()
                    For Each sCol As String In {"Equipment_ID", "Equipment_Make", "Equipment_Model", "Equipment_Type", "Equipment_Cost", "Purchase_Date"}
                        equipdr(sCol) = .Cells(sCol).Value
                    Next
                    ' A ticked box is stored as -1 and any other value as 0, the forms BoolValue
                    ' gives.
                    equipdr("Is_Active") = IIf(.Cells("Is_Active").Value = True, util.BoolValue(True), util.BoolValue(False))
                    equipdr("Sort_Order") = i + 1
                    equipdt.Rows.Add(equipdr)
                End With
            Next

            ' Every grid row, active or not, goes to the update in one table together with its ID
            ' and new Sort_Order.
            equip.UpdateEquipment(equipdt)

            If notify.QuestionNotification("Equipment Updated! Close Form?", "Success! - Close Form?") Then
                Me.Close()
            End If
        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not save the Equipment.", err.InsertError("frmEquipment.cmdUpdate_Click->" & ex.Message), "Program Error")
        Finally
            cmdUpdate.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Write-only. It must be set before the form loads, because Load reads it to fetch the user.
    ''' </summary>
    Public WriteOnly Property User_ID() As Integer
        Set(ByVal Value As Integer)
            iUserID = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this before load preselects the exercise type and locks the combo box.
    ''' </summary>
    Public WriteOnly Property Exercise_Type_ID() As Integer
        Set(ByVal Value As Integer)
            ' After Load has filled the combo box, setting this has no effect until the list is
            ' filled again.
            iExTypeID = Value
        End Set
    End Property

End Class
