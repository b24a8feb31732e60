''' <summary>
''' Lets the user add a new user on one tab page and edit, reorder or deactivate existing users in a
''' grid. The notify, users and util objects are created in Load and shared by every handler that
''' follows. Adding checks that the name is not blank and not already present, then calls
''' InsertUser. Leaving the add page rebuilds the grid's columns and reloads its rows from GetUsers.
''' The Update button copies each grid row into a DataTable, uses the row's position as its sort
''' order, and sends the table to UpdateUsers.
''' </summary>
Public Class frmUsers

    Private users As clsUsers
    Private util As clsUtilityLib
    Private notify As clsNotify
    ''' <summary>
    ''' Set to True as soon as Insert or Update is clicked, even if nothing ends up saved; callers
    ''' read it through UsersChanged.
    ''' </summary>
    Private bUsersChanged As Boolean = False

    Private Sub frmUsers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Created first so the remaining setup and every later handler can report errors
            ' through it.
            notify = New clsNotify
            users = New clsUsers
            util = New clsUtilityLib
            ' Starts both unit boxes on a value; the insert stores True only when the text is
            ' exactly "Miles" or "Pounds".
            cbDistanceUnits.SelectedIndex = 0
            cbWeightUnits.SelectedIndex = 0
            Me.ActiveControl = txtUserName
        Catch ex As Exception
            Dim eh As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", eh.InsertError("frmUsers.frmUsers_Load->" & ex.Message), "Program Error")
        End Try
    End Sub

    Private Sub cmdInsertUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsertUser.Click
        Try
            Dim insertValue As Integer
            ErrorProvider1.SetError(txtUserName, "")
            ' Blocks a second click while the insert runs; the Finally block turns it back on
            ' whichever path the code takes.
            cmdInsertUser.Enabled = False
            bUsersChanged = True
            If txtUserName.Text.Trim <> "" Then
                users.User_Name = txtUserName.Text.Trim
                ' UserExists checks the User_Name that was just assigned, so the assignment must
                ' come first.
                If Not users.UserExists Then
                    users.Distance_Is_Miles = IIf(cbDistanceUnits.Text = "Miles", True, False)
                    users.Weight_Is_Pounds = IIf(cbWeightUnits.Text = "Pounds", True, False)
                    insertValue = users.InsertUser
                    ' A positive return counts as success; zero or a negative value is reported as
                    ' a failed insert.
                    If insertValue > 0 Then
                        If notify.QuestionNotification("User Successfully Entered! Close Form?", "Success! - Close Form?") Then
                            Me.Close()
                        End If
                    Else
                        notify.ErrorNotification("User was not entered.", "", "Insert Failure")
                    End If
                Else
                        notify.WarningNotification("User already exists in database.", "Duplicate Entry")
                End If
            Else
                ErrorProvider1.SetError(txtUserName, "Enter User Name")
                notify.WarningNotification("A value must be entered for User Name.", "Missing Data Values")
            End If

        Catch ex As Exception
            Dim eh As New clsErrorHandler
            notify.ErrorNotification("Could not insert user.", eh.InsertError("frmUsers.cmdInsertUser_Click->" & ex.Message), "Program Error")
        Finally
            cmdInsertUser.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Column names here must match the names cmdUpdate_Click reads, and column order must match
    ''' the rowarray indexes in PopulateUsersDataGrid. The caller clears the old columns first;
    ''' otherwise a second call would add a duplicate set.
    ''' </summary>
    Private Sub SetupUsersDataGrid()
        Try

            Dim colreturn As DataGridViewTextBoxColumn

            With Me.dgvUsers.ColumnHeadersDefaultCellStyle
                .BackColor = Color.Navy
                .ForeColor = Color.White
                .Font = New Font(Me.dgvUsers.Font, FontStyle.Bold)
            End With

            '*********************************************************
            'define the general properties for the grid
            With dgvUsers
                .EditMode = DataGridViewEditMode.EditOnEnter
                .Name = "dgvUsers"
                .Location = New Point(8, 8)
                .Size = New Size(500, 300)
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
                .CellBorderStyle = DataGridViewCellBorderStyle.Single
                .GridColor = SystemColors.ActiveBorder
                .RowHeadersVisible = False

                colreturn = New DataGridViewTextBoxColumn()
                colreturn.HeaderText = "User Name"
                colreturn.Name = "User_Name"
                .Columns.Add(colreturn)

                Dim cbAdd As DataGridViewComboBoxColumn = New DataGridViewComboBoxColumn()
                cbAdd.HeaderText = "Distance Units"
                cbAdd.Name = "Distance_Is_Miles"
                cbAdd.Items.Add("Miles")
                cbAdd.Items.Add("Kilometers")
                .Columns.Add(cbAdd)

                Dim cbAddTwo As DataGridViewComboBoxColumn = New DataGridViewComboBoxColumn()
                cbAddTwo.HeaderText = "Weight Units"
                cbAddTwo.Name = "Weight_Is_Pounds"
                cbAddTwo.Items.Add("Pounds")
                cbAddTwo.Items.Add("Kilograms")
                .Columns.Add(cbAddTwo)

                Dim chkAdd As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn()
                chkAdd.HeaderText = "Active"
                chkAdd.Name = "Is_Active"
                .Columns.Add(chkAdd)

                ' The hidden User_ID column carries each row's key so that Update can send it back
                ' with the edited values.
                colreturn = New DataGridViewTextBoxColumn()
                colreturn.HeaderText = "UserID"
                colreturn.Name = "User_ID"
                colreturn.Visible = False
                .Columns.Add(colreturn)

                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .MultiSelect = False
                .BackgroundColor = Color.Honeydew
                .Dock = DockStyle.Fill


            End With

        Catch ex As Exception
            ' Rethrows with this method's name prefixed; the Leave handler catches it, logs it and
            ' shows it.
            Throw New Exception("frmUsers.SetupUsersDataGrid->" & ex.Message, ex)
        End Try

    End Sub

    Private Sub PopulateUsersDataGrid()
        Try
            Dim ds As New DataSet
            Dim istart As Integer = 0
            ' Five slots, one per grid column, in the same order the columns were added.
            Dim rowarray(4) As Object

            ds = users.GetUsers(False)

            For istart = 0 To ds.Tables(0).Rows.Count - 1
                rowarray(0) = util.DsStrField(ds.Tables(0), istart, "User_Name", False, Nothing)
                ' The label must be one of the combo column's items ("Miles" or "Kilometers") so
                ' the cell can display it.
                rowarray(1) = util.BoolToString(util.DsStrField(ds.Tables(0), istart, "Distance_Is_Miles", False, Nothing), "Miles", "Kilometers")
                rowarray(2) = util.BoolToString(util.DsStrField(ds.Tables(0), istart, "Weight_Is_Pounds", False, Nothing), "Pounds", "Kilograms")
                ' The checkbox column needs a Boolean, so the "True"/"False" text is converted
                ' with CBool.
                rowarray(3) = CBool(util.BoolToString(util.DsStrField(ds.Tables(0), istart, "Is_Active", False, Nothing), "True", "False"))
                rowarray(4) = util.DsIntField(ds.Tables(0), istart, "User_ID", 0)
                dgvUsers.Rows.Add(rowarray)
            Next

        Catch ex As Exception
            Throw New Exception("frmUsers.PopulateUsersDataGrid->" & ex.Message, ex)
        End Try

    End Sub

    Private Sub tabAddUser_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabAddUser.Enter
        Try
            ErrorProvider1.SetError(txtUserName, "")
            ' Under Mono the page's Enter also runs on each focus move inside it: only focus that
            ' comes from outside the page is put in the name box.
            If Not tabAddUser.ContainsFocus Then
                Me.ActiveControl = txtUserName
                ' Selecting the existing text lets the next name typed replace the last one
                ' entered.
                txtUserName.SelectAll()
            End If
        Catch ex As Exception
            Dim eh As New clsErrorHandler
            notify.ErrorNotification("Could not open page.", eh.InsertError("frmUsers.tabAddUser_Enter->" & ex.Message), "Program Error")
        End Try

    End Sub

    ''' <summary>
    ''' Runs each time focus leaves the add page, so a user inserted there appears in the grid. Rows
    ''' and columns are cleared before the rebuild so nothing is doubled.
    ''' </summary>
    Private Sub tabAddUser_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabAddUser.Leave
        Try
            dgvUsers.Rows.Clear()
            dgvUsers.Columns.Clear()
            SetupUsersDataGrid()
            PopulateUsersDataGrid()
        Catch ex As Exception
            Dim eh As New clsErrorHandler
            notify.ErrorNotification("Could not retrieve Users.", eh.InsertError("frmUsers.tabAddUser_Leave->" & ex.Message), "Program Error")
        End Try

    End Sub

    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        Try
            Dim htUpdate As New Hashtable
            Dim dtUsers As DataTable
            Dim drNew As DataRow
            Dim row As Integer
            cmdUpdate.Enabled = False
            bUsersChanged = True

            dtUsers = BuildUsersDataTable()

            For row = 0 To dgvUsers.Rows.Count - 1
                ' A row missing either its ID or its name stops the whole update before anything
                ' is saved.
                If Not dgvUsers.Rows(row).Cells("User_ID").Value = Nothing And Not dgvUsers.Rows(row).Cells("User_Name").Value = Nothing Then
                    Try
                        ' The Hashtable serves only to detect duplicates: Add throws when the name
                        ' is already a key, for example on the third row of "Ann", "Bob", "Ann".
                        ' Keys are compared case-sensitively, so "ann" and "Ann" both pass.
                        htUpdate.Add(dgvUsers.Rows(row).Cells("User_Name").Value, dgvUsers.Rows(row).Cells("User_ID"))
                    Catch ex As Exception
                        notify.WarningNotification("Update Failed! Can't have duplicate User Names.", "Duplicate Values")
                        ' Leaving here skips UpdateUsers, so no row is saved; the Finally block
                        ' still re-enables the button.
                        Exit Sub
                    End Try

                    drNew = dtUsers.NewRow()
                    drNew.Item("User_ID") = dgvUsers.Rows(row).Cells("User_ID").Value
                    drNew.Item("User_Name") = dgvUsers.Rows(row).Cells("User_Name").Value
                    ' The table's flag columns are Integer, so util.BoolValue supplies the stored
                    ' form of True or False.
                    drNew.Item("Distance_Is_Miles") = IIf(dgvUsers.Rows(row).Cells("Distance_Is_Miles").Value = "Miles", util.BoolValue(True), util.BoolValue(False))
                    drNew.Item("Weight_Is_Pounds") = IIf(dgvUsers.Rows(row).Cells("Weight_Is_Pounds").Value = "Pounds", util.BoolValue(True), util.BoolValue(False))
                    ' The order is taken from the row's position in the grid, starting at 1: the
                    ' third visible row gets 3. This is how the Up and Down moves are saved.
                    drNew.Item("Sort_Order") = row + 1
                    drNew.Item("Is_Active") = IIf(dgvUsers.Rows(row).Cells("Is_Active").Value = True, util.BoolValue(True), util.BoolValue(False))
                
                    dtUsers.Rows.Add(drNew)
                Else
                    'Shows when there's no data in the grid row or when the User_ID is Null
                    notify.WarningNotification("Update Failed! Can't have empty User Names.", "Missing Data Values")
                    Exit Sub
                End If
            Next

            ' Reached only after every grid row has passed the checks, so the whole table is sent
            ' in one call.
            users.UpdateUsers(dtUsers)
            If notify.QuestionNotification("Users Updated! Close Form?", "Success! - Close Form?") Then
                Me.Close()
            End If
        Catch ex As Exception
            Dim eh As New clsErrorHandler
            notify.ErrorNotification("Could not update users.", eh.InsertError("frmUsers.cmdUpdate_Click->" & ex.Message), "Program Error")
        Finally
            cmdUpdate.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Builds an empty table whose column names match the grid's, plus Sort_Order. The three flags
    ''' are Integer columns, filled by cmdUpdate_Click through util.BoolValue.
    ''' </summary>
    Private Function BuildUsersDataTable() As DataTable
        Try
            Dim dcColumn As DataColumn
            Dim dtUsers As New DataTable("Users")

            dcColumn = New DataColumn("User_ID", GetType(Integer))
            dtUsers.Columns.Add(dcColumn)
            dcColumn = New DataColumn("User_Name", GetType(String))
            dtUsers.Columns.Add(dcColumn)
            dcColumn = New DataColumn("Distance_Is_Miles", GetType(Integer))
            dtUsers.Columns.Add(dcColumn)
            dcColumn = New DataColumn("Weight_Is_Pounds", GetType(Integer))
            dtUsers.Columns.Add(dcColumn)
            dcColumn = New DataColumn("Sort_Order", GetType(Integer))
            dtUsers.Columns.Add(dcColumn)
            dcColumn = New DataColumn("Is_Active", GetType(Integer))
            dtUsers.Columns.Add(dcColumn)

            Return dtUsers

        Catch ex As Exception
            Throw New Exception("frmUsers.BuildUsersDataTable->" & ex.Message, ex)
        End Try

    End Function

    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        Try
            ' Only changes the grid order; the new order reaches the database when Update is
            ' clicked and Sort_Order is rebuilt from row positions.
            util.MoveRowUpInDataGridView(dgvUsers)
        Catch ex As Exception
            Dim eh As New clsErrorHandler
            notify.ErrorNotification("Could not move the row.", eh.InsertError("frmUsers.cmdUp_Click->" & ex.Message), "Program Error")
        End Try

    End Sub

    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        Try
            util.MoveRowDownInDataGridView(dgvUsers)
        Catch ex As Exception
            Dim eh As New clsErrorHandler
            notify.ErrorNotification("Could not move the row.", eh.InsertError("frmUsers.cmdDown_Click->" & ex.Message), "Program Error")
        End Try

    End Sub

    Private Sub cmdUp_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUp.MouseHover
        Try
            ' The tooltip text is set again on every hover of the button.
            myToolTip.SetToolTip(cmdUp, "Move the selected user up in the display order. The user listed first is the default for the calendar form.")
        Catch ex As Exception
            ' Any tooltip error is discarded, so a hover never shows an error message.
            ex = Nothing
        End Try
    End Sub

    Private Sub cmdDown_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDown.MouseHover
        Try
            myToolTip.SetToolTip(cmdDown, "Move the selected user down in the display order. The user listed first is the default for the calendar form.")
        Catch ex As Exception
            ex = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Declared As String, so the Boolean flag is returned as the text "True" or "False".
    ''' </summary>
    Public ReadOnly Property UsersChanged() As String
        Get
            Return bUsersChanged
        End Get
    End Property

End Class
