''' <summary>
''' Shows the program's user messages in one place: success and warning texts go through MsgBox with
''' OK-only and exclamation styles, and a yes/no question returns True only when Yes is chosen.
''' Errors open frmErrorDialog modally with the message, title and an optional numeric error id, and
''' the form is disposed once it closes. Each method rethrows failures with its own name prefixed.
''' </summary>
Public Class clsNotify

    Public Sub SuccessNotification(ByVal sMsg As String, Optional ByVal sTitle As String = "Success")
        Try
            MsgBox(sMsg, MsgBoxStyle.OkOnly, sTitle)
        Catch ex As Exception
            Throw New Exception("clsNotify.SuccessNotification->" & ex.Message, ex)
        End Try
    End Sub

    Public Sub ErrorNotification(ByVal sMsg As String, Optional ByVal sErrorID As String = "", Optional ByVal sTitle As String = "Program Error")
        Try
            Dim frm As New frmErrorDialog
            ' An empty or non-numeric sErrorID leaves the form's Error_ID unset.
            If IsNumeric(sErrorID) Then
                frm.Error_ID = CInt(sErrorID)
            End If
            frm.ErrorMsg = sMsg
            frm.Title = sTitle
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            Throw New Exception("clsNotify.ErrorNotification->" & ex.Message, ex)
        End Try
    End Sub

    Public Sub WarningNotification(ByVal sMsg As String, Optional ByVal sTitle As String = "Missing Data Values")
        Try
            MsgBox(sMsg, MsgBoxStyle.Exclamation, sTitle)
        Catch ex As Exception
            Throw New Exception("clsNotify.WarningNotification->" & ex.Message, ex)
        End Try
    End Sub

    Public Function QuestionNotification(ByVal sMsg As String, Optional ByVal sTitle As String = "Continue?") As Boolean
        Try
            If MsgBox(sMsg, MsgBoxStyle.YesNo, sTitle) = MsgBoxResult.Yes Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw New Exception("clsNotify.QuestionNotification->" & ex.Message, ex)
        End Try
    End Function

End Class
