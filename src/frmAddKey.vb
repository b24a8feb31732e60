''' <summary>
''' Key dialog for the trial. No key is issued with this copy: ValidKey is a lone surrogate
''' character, which no typed text and no text read from a file can equal, so every entered key
''' and every key file is refused and the program stays in its trial, which allows
''' TrialRecordLimit exercise records.
''' </summary>
Public Class frmAddKey
    Public Const TrialRecordLimit As Integer = 50
    Dim notify As clsNotify
    ReadOnly sValidKey As String = ChrW(&HD800)

    Public ReadOnly Property EnteredKey() As String
        Get
            Return txtKey.Text.Trim
        End Get
    End Property

    Public ReadOnly Property ValidKey() As String
        Get
            Return sValidKey
        End Get
    End Property

    ''' <summary>
    ''' True while all users' exercise records number fewer than the trial limit.
    ''' </summary>
    Public ReadOnly Property AllowMoreTrialRecords() As Boolean
        Get
            Try
                Return New clsReports().GetExerciseCount() < TrialRecordLimit
            Catch ex As Exception
                Throw New Exception("frmAddKey.AllowMoreTrialRecords->" & ex.Message, ex)
            End Try
        End Get
    End Property

    Private Sub frmAddKey_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            notify = New clsNotify
            lblRecords.Text = New clsReports().GetExerciseCount() & " of " & TrialRecordLimit & " trial records used."
        Catch ex As Exception
            Dim objErr As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", objErr.InsertError("frmAddKey.frmAddKey_Load->" & ex.Message), "Program Error")
        End Try
    End Sub

    Private Sub cmdRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegister.Click
        Try
            If EnteredKey = "" Then
                notify.WarningNotification("Please enter a key.", "Missing Data Values")
            Else
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            Dim objErr As New clsErrorHandler
            notify.ErrorNotification("Could not record key.", objErr.InsertError("frmAddKey.cmdRegister_Click->" & ex.Message), "Program Error")
        End Try
    End Sub

    Private Sub cmdContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContinue.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
