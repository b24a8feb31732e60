''' <summary>
''' Backs up the database file ExLogDB.mdb beside the executable to a file the user chooses, and
''' restores a chosen backup over it after a yes/no question. FilesRestored tells the caller to
''' reload its lists.
''' </summary>
Public Class frmBackup
    Dim notify As clsNotify
    Dim bFilesRestored As Boolean = False
    ''' <summary>
    ''' The database path is fixed to the executable's folder. Backup and restore both copy the
    ''' whole file, so a restore replaces the data and never merges it.
    ''' </summary>
    ReadOnly sDBFile As String = Application.StartupPath & "\ExLogDB.mdb"

    ''' <summary>
    ''' Becomes True only after a restore copy finishes. It stays False if the user cancels the file
    ''' dialog, says no to the question, or the copy throws, so the caller reloads its lists only
    ''' when the data changed.
    ''' </summary>
    Public ReadOnly Property FilesRestored() As Boolean
        Get
            Return bFilesRestored
        End Get
    End Property

    Private Sub frmBackup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        notify = New clsNotify
    End Sub

    Private Sub cmdBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackup.Click
        Try
            ' The suggested name is ExLogDB_ followed by today's year, month and day as eight
            ' digits. The user can change it in the dialog.
            dlgSave.FileName = "ExLogDB_" & Format(Today, "yyyyMMdd") & ".mdb"
            If dlgSave.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Overwrite is True, so choosing an existing file in the dialog replaces it.
                My.Computer.FileSystem.CopyFile(sDBFile, dlgSave.FileName, True)
                notify.SuccessNotification("Backup saved to " & dlgSave.FileName, "Backup")
            End If
        Catch ex As Exception
            Dim objErr As New clsErrorHandler
            notify.ErrorNotification("Could not back up the data.", objErr.InsertError("frmBackup.cmdBackup_Click->" & ex.Message), "Program Error")
        End Try
    End Sub

    Private Sub cmdRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRestore.Click
        Try
            If dlgOpen.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The question comes after the file is chosen. Cancelling at either step leaves
                ' the current database untouched.
                If notify.QuestionNotification("Replace all current data with the backup?", "Restore") Then
                    My.Computer.FileSystem.CopyFile(dlgOpen.FileName, sDBFile, True)
                    bFilesRestored = True
                    notify.SuccessNotification("Data restored from " & dlgOpen.FileName, "Restore")
                End If
            End If
        Catch ex As Exception
            Dim objErr As New clsErrorHandler
            notify.ErrorNotification("Could not restore the data.", objErr.InsertError("frmBackup.cmdRestore_Click->" & ex.Message), "Program Error")
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
