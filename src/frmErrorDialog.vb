''' <summary>
''' Shows an error that a handler caught, with the Error_ID that clsErrorHandler logged it under.
''' Its own failures go to MsgBox, never back through clsNotify, which would call it again.
''' </summary>
Public Class frmErrorDialog
    Dim iErrorID As Integer = -1

    Public WriteOnly Property Error_ID() As Integer
        Set(ByVal value As Integer)
            iErrorID = value
        End Set
    End Property

    Public WriteOnly Property ErrorMsg() As String
        Set(ByVal value As String)
            lblMsg.Text = value
        End Set
    End Property

    Public WriteOnly Property Title() As String
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property

    Private Sub frmErrorDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            picIcon.Image = SystemIcons.Error.ToBitmap()
            ' The number is shown only when a logged error ID was passed in.
            lblErrorID.Text = If(iErrorID > 0, "Error ID: " & iErrorID, "")
        Catch ex As Exception
            MsgBox("frmErrorDialog.frmErrorDialog_Load->" & ex.Message)
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
End Class
