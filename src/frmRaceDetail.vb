''' <summary>
''' A dialog for entering the details of a race: city, state, country, number of participants, age
''' group and places, with the competition name shown as given by the caller. A caller fills the
''' form through its properties and, once the form closes, finds OK or Cancel in DialogResult to
''' decide whether to read the properties back. Each text box selects its contents when entered. The
''' participant box drops characters that stop it parsing as an integer, and Num_Participants maps
''' an empty box to -1 and back.
''' </summary>
Public Class frmRaceDetail

    Dim util As New clsUtilityLib
    Dim notify As New clsNotify

    Private Sub txtCity_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCity.Enter
        Try
            ' Selecting on entry lets typing replace the whole value; any exception is discarded
            ' and the box keeps its text unselected.
            util.SelectTextInTextBox(Me.txtCity)
        Catch ex As Exception
            ex = Nothing
        End Try
    End Sub

    Private Sub txtState_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtState.Enter
        Try
            util.SelectTextInTextBox(Me.txtState)
        Catch ex As Exception
            ex = Nothing
        End Try
    End Sub

    Private Sub txtCountry_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCountry.Enter
        Try
            util.SelectTextInTextBox(Me.txtCountry)
        Catch ex As Exception
            ex = Nothing
        End Try
    End Sub

    Private Sub txtNumParticipants_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumParticipants.Enter
        Try
            util.SelectTextInTextBox(Me.txtNumParticipants)
        Catch ex As Exception
            ex = Nothing
        End Try
    End Sub

    Private Sub txtAgeGroup_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAgeGroup.Enter
        Try
            util.SelectTextInTextBox(Me.txtAgeGroup)
        Catch ex As Exception
            ex = Nothing
        End Try
    End Sub

    Private Sub txtAgeGroupPlace_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAgeGroupPlace.Enter
        Try
            util.SelectTextInTextBox(Me.txtAgeGroupPlace)
        Catch ex As Exception
            ex = Nothing
        End Try
    End Sub

    Private Sub txtOverallPlace_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOverallPlace.Enter
        Try
            util.SelectTextInTextBox(Me.txtOverallPlace)
        Catch ex As Exception
            ex = Nothing
        End Try
    End Sub

    Private Sub txtNumParticipants_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumParticipants.TextChanged
        Try
            Dim outInt As Integer
            'only numbers are allowed to be entered as the # of participants

            If txtNumParticipants.Text <> "" AndAlso (Not Integer.TryParse(txtNumParticipants.Text, outInt)) Then
                ' Only the last character is dropped, and the assignment raises TextChanged again,
                ' so a pasted "1x2" becomes "1x", then "1", until the text parses or is empty.
                txtNumParticipants.Text = Microsoft.VisualBasic.Left(txtNumParticipants.Text, txtNumParticipants.Text.Length - 1)
                ' Assigning Text moves the caret, so it is put back at the end for further typing.
                txtNumParticipants.SelectionStart = txtNumParticipants.Text.Length
            End If

        Catch ex As Exception
            ' On any failure the box falls back to a count of zero.
            txtNumParticipants.Text = "0"
        End Try
    End Sub

    ''' <summary>
    ''' Write-only, so the competition name is only pushed into the display and never read back
    ''' through this form.
    ''' </summary>
    Public WriteOnly Property Competition_Name() As String
        Set(ByVal Value As String)
            Me.txtCompetitionName.Text = Value
        End Set

    End Property

    Public Property City() As String
        Get
            ' City, State and Country are trimmed on read; the age group and place properties are
            ' returned as typed.
            Return Me.txtCity.Text.Trim
        End Get
        Set(ByVal Value As String)
            Me.txtCity.Text = Value
        End Set
    End Property

    Public Property State() As String
        Get
            Return Me.txtState.Text.Trim
        End Get
        Set(ByVal Value As String)
            Me.txtState.Text = Value
        End Set
    End Property

    Public Property Country() As String
        Get
            Return Me.txtCountry.Text.Trim
        End Get
        Set(ByVal Value As String)
            Me.txtCountry.Text = Value
        End Set
    End Property

    Public Property Num_Participants() As Integer
        Get
            ' An empty box reads as -1; otherwise CInt converts the text, so "25" gives 25.
            Return CInt(IIf(Me.txtNumParticipants.Text = "", -1, Me.txtNumParticipants.Text))
        End Get
        Set(ByVal Value As Integer)
            ' The reverse mapping: -1 shows an empty box, while 0 shows "0", so a set value of 0
            ' reads back as 0, not -1.
            Me.txtNumParticipants.Text = CStr(IIf(Value = -1, "", Value))
        End Set
    End Property

    Public Property Age_Group() As String
        Get
            Return Me.txtAgeGroup.Text
        End Get
        Set(ByVal Value As String)
            Me.txtAgeGroup.Text = Value
        End Set
    End Property

    Public Property Age_Group_Place() As String
        Get
            Return Me.txtAgeGroupPlace.Text
        End Get
        Set(ByVal Value As String)
            Me.txtAgeGroupPlace.Text = Value
        End Set
    End Property

    Public Property Overall_Place() As String
        Get
            Return Me.txtOverallPlace.Text
        End Get
        Set(ByVal Value As String)
            Me.txtOverallPlace.Text = Value
        End Set
    End Property

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            ' DialogResult is set before Close so the caller sees which button ended the dialog.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            Dim errors As New clsErrorHandler
            ' The failure is recorded through clsErrorHandler, and its result, turned into text,
            ' is passed with the message to the notification.
            notify.ErrorNotification("A Problem occurred while trying to close the form.", CStr(errors.InsertError("frmRaceDetail.cmdOK_Click->" & ex.Message)), "Program Error")
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            ' Cancel follows the same close path as OK, differing only in the result.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            Dim errors As New clsErrorHandler
            notify.ErrorNotification("A Problem occurred while trying to close the form.", CStr(errors.InsertError("frmRaceDetail.cmdCancel_Click->" & ex.Message)), "Program Error")
        End Try
    End Sub


End Class
