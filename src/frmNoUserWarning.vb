''' <summary>
''' Asks the user a yes/no question and reports the answer through the form's DialogResult. Each
''' button stores Yes or No and then closes the form, so a caller that shows the form modally can
''' read the choice when the call returns. Failures are logged through clsErrorHandler and shown
''' through the notify instance created on load.
''' </summary>
Public Class frmNoUserWarning
    Dim notify As clsNotify

    Private Sub frmNoUserWarning_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            notify = New clsNotify()

        Catch ex As Exception
            Dim strMsg As String
            Dim objErr As clsErrorHandler

            objErr = New clsErrorHandler
            strMsg = objErr.InsertError("frmNoUserWarning.frmNoUserWarning_Load->" & ex.Message)
            notify.ErrorNotification("Could not load page.", strMsg, "Program Error")
        End Try
    End Sub

    Private Sub cmdYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdYes.Click
        Try
            ' The result has to be set before Close so it is already in place when the caller
            ' reads it.
            Me.DialogResult = Windows.Forms.DialogResult.Yes
            Me.Close()

        Catch ex As Exception
            Dim strMsg As String
            Dim objErr As clsErrorHandler

            objErr = New clsErrorHandler
            strMsg = objErr.InsertError("frmNoUserWarning.cmdYes_Click->" & ex.Message)
            notify.ErrorNotification("Could not record selection.", strMsg, "Program Error")
        End Try
    End Sub

    Private Sub cmdNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNo.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.No
            Me.Close()

        Catch ex As Exception
            Dim strMsg As String
            Dim objErr As clsErrorHandler

            objErr = New clsErrorHandler
            strMsg = objErr.InsertError("frmNoUserWarning.cmdNo_Click->" & ex.Message)
            notify.ErrorNotification("Could not record selection.", strMsg, "Program Error")
        End Try
    End Sub
End Class
