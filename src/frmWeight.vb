''' <summary>
''' Adds, edits or deletes one weight record for one user. The caller sets User_ID, and Weight_ID
''' when editing, before the form loads. Load creates the helper objects, reads the user's preferred
''' unit and, when editing, fills the controls from the stored record. The two TextChanged handlers
''' keep pounds and kilograms in step, and only the preferred unit's box can be typed into. Save
''' inserts or updates depending on whether Weight_ID was set, and Delete removes the loaded record.
''' </summary>
Public Class frmWeight
    ''' <summary>
    ''' -1 means no user was given, and Load then throws.
    ''' </summary>
    Private iUserID As Integer
    ''' <summary>
    ''' -1 means a new record: Load skips SetupFormForEdit and Save calls InsertWeight.
    ''' </summary>
    Private iWeightID As Integer

    Private weight As clsWeight
    Private notify As clsNotify
    Private user As clsUsers
    Private util As clsUtilityLib


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        iUserID = -1
        iWeightID = -1

    End Sub

    Private Sub frmWeight_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            weight = New clsWeight
            user = New clsUsers
            notify = New clsNotify
            util = New clsUtilityLib

            lblErrorMsg.Text = ""
            If iUserID <> -1 Then
                user.User_ID = iUserID
                user.GetUser()
                Me.Text = "Add / Edit Weight (" & user.User_Name & ")"
                ' Only the preferred unit's box is writable and in the tab order; the other box is
                ' filled only by conversion.
                txtPounds.ReadOnly = Not user.Weight_Is_Pounds
                txtPounds.TabStop = user.Weight_Is_Pounds
                txtKilograms.ReadOnly = user.Weight_Is_Pounds
                txtKilograms.TabStop = Not user.Weight_Is_Pounds
                ' The preferred box goes on top at 50 and the other below at 80; each label sits 7
                ' pixels below its box's top.
                If user.Weight_Is_Pounds Then
                    txtPounds.Top = 50
                    txtKilograms.Top = 80
                Else
                    txtPounds.Top = 80
                    txtKilograms.Top = 50
                End If
                lblPounds.Top = txtPounds.Top + 7
                lblKilograms.Top = txtKilograms.Top + 7
                ' When editing, SetupFormForEdit moves Save to 55 with Delete at 135; when adding,
                ' Save sits alone at 100.
                If iWeightID <> -1 Then
                    SetupFormForEdit()
                Else
                    cmdSave.Left = 100
                End If
            Else
                ' Raised inside the Try, so the Catch below logs it and shows the error
                ' notification.
                Throw New Exception("Program Error! No User ID passed into the form.")
            End If
        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", err.InsertError("frmWeight.frmWeight_Load->" & ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Needs weight to exist, so it runs only from Load after the helpers are built. Errors are
    ''' rethrown with this method's name prefixed, so Load's handler reports the full call path.
    ''' </summary>
    Private Sub SetupFormForEdit()
        Try
            weight.Weight_ID = iWeightID
            weight.GetWeightRecord()
            ' Setting the boxes' Text fires TextChanged; only the writable box's handler acts and
            ' recomputes the other box from it.
            dtpickWeightDate.Value = weight.Weight_Date
            txtPounds.Text = weight.Pounds
            txtKilograms.Text = weight.Kilograms
            cmdSave.Left = 55
            cmdDelete.Left = 135
            cmdDelete.Visible = True
        Catch ex As Exception
            Throw New Exception("frmWeight.SetupFormForEdit->" & ex.Message, ex)

        End Try

    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If user.Weight_Is_Pounds Then
                ErrorProvider1.SetError(txtPounds, "")
            Else
                ErrorProvider1.SetError(txtKilograms, "")
            End If
            lblErrorMsg.Text = ""
            ' Both buttons stay disabled while saving, and Finally enables them again even when
            ' the save fails.
            cmdSave.Enabled = False
            cmdDelete.Enabled = False

            ' Only Pounds is checked, because the conversion handlers leave both boxes filled or
            ' both empty. An empty box therefore means no weight in either unit, and the message
            ' names the user's preferred unit.
            If txtPounds.Text.Trim <> "" Then
                weight.Weight_Date = dtpickWeightDate.Text
                weight.Pounds = util.VerifyNumber(txtPounds.Text.Trim)
                weight.Kilograms = util.VerifyNumber(txtKilograms.Text.Trim)
                weight.User_ID = iUserID

                If iWeightID = -1 Then
                    weight.InsertWeight()
                    If notify.QuestionNotification("Record was Inserted! Close Form?", "Success! - Close Form?") Then
                        Me.Close()
                    End If
                Else
                    weight.UpdateWeight()
                    If notify.QuestionNotification("Record was Updated! Close Form?", "Success! - Close Form?") Then
                        Me.Close()
                    End If
                End If

            Else
                If user.Weight_Is_Pounds Then
                    lblErrorMsg.Text = "A value must be entered for Pounds"
                    ErrorProvider1.SetError(txtPounds, lblErrorMsg.Text)
                Else
                    lblErrorMsg.Text = "A value must be entered for Kilograms"
                    ErrorProvider1.SetError(txtKilograms, lblErrorMsg.Text)
                End If
            End If
        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not save record.", err.InsertError("frmWeight.cmdSave_Click->" & ex.Message), "Program Error")
        Finally
            cmdSave.Enabled = True
            cmdDelete.Enabled = True
        End Try
    End Sub

    Private Sub txtPounds_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPounds.TextChanged
        Try
            If Not txtPounds.ReadOnly Then
                Dim PoundAmount As Double
                ' Setting the other box's Text fires its TextChanged handler, but that box is
                ' ReadOnly, so the handler does nothing and the two handlers never call each other
                ' in a loop.
                ' An emptied box empties the other, so Save still finds no weight.
                If Double.TryParse(txtPounds.Text, PoundAmount) Or txtPounds.Text = "" Then
                    txtKilograms.Text = util.ComputeKilograms(txtPounds.Text.Trim)
                Else
                    ' Text that is not a number loses its last character and the caret moves to
                    ' the end. This edit fires the handler again, so "12a" becomes "12" and is
                    ' then converted.
                    txtPounds.Text = Microsoft.VisualBasic.Left(txtPounds.Text, txtPounds.Text.Length - 1)
                    txtPounds.SelectionStart = txtPounds.Text.Length
                End If
            End If
        Catch ex As Exception
            ' If the conversion throws, the other box shows "0" and the typed text stays as it is.
            txtKilograms.Text = "0"
        End Try
    End Sub
    
    ''' <summary>
    ''' Same logic as the pounds handler, with the two units swapped.
    ''' </summary>
    Private Sub txtKilograms_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKilograms.TextChanged
        Try
            If Not txtKilograms.ReadOnly Then
                Dim KilogramAmount As Double
                If Double.TryParse(txtKilograms.Text, KilogramAmount) Or txtKilograms.Text = "" Then
                    txtPounds.Text = util.ComputePounds(txtKilograms.Text.Trim)
                Else
                    txtKilograms.Text = Microsoft.VisualBasic.Left(txtKilograms.Text, txtKilograms.Text.Length - 1)
                    txtKilograms.SelectionStart = txtKilograms.Text.Length
                End If
            End If
        Catch ex As Exception
            txtPounds.Text = "0"
        End Try
    End Sub

    ''' <summary>
    ''' DeleteWeight works on the record that SetupFormForEdit loaded; a False result is shown as
    ''' nothing to delete. After a delete, every input is disabled so the removed record can't be
    ''' saved again.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            If weight.DeleteWeight Then
                notify.SuccessNotification("Record Deleted!", "Success")
                cmdSave.Enabled = False
                cmdDelete.Enabled = False
                dtpickWeightDate.Enabled = False
                txtPounds.Enabled = False
                txtKilograms.Enabled = False
            Else
                notify.WarningNotification("No record to delete", "Missing Data Values")
            End If
        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not delete record.", err.InsertError("frmWeight.cmdDelete_Click->" & ex.Message), "Program Error")
        End Try
    End Sub


    ''' <summary>
    ''' Write-only. It must be set before the form is shown, because Load reads it.
    ''' </summary>
    Public WriteOnly Property User_ID() As Integer
        Set(ByVal Value As Integer)
            iUserID = Value
        End Set
    End Property


    ''' <summary>
    ''' Set this only to edit an existing record; if it is left unset, the form adds a new one.
    ''' </summary>
    Public WriteOnly Property Weight_ID() As Integer
        Set(ByVal Value As Integer)
            iWeightID = Value
        End Set
    End Property

End Class
