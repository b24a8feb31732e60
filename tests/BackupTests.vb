''' <summary>
''' Utilities > Backup / Restore and Help > How Do I, from the calendar's menus.
''' </summary>
Public Class BackupTests
    Private ReadOnly iRunning As Integer
    ''' <summary>
    ''' The backup file sits in the temp folder.
    ''' </summary>
    Private ReadOnly sBackup As String = IO.Path.Combine(IO.Path.GetTempPath(), "ExLogDB_test.mdb")
    Private frm As frmCalendar

    Public Sub New()
        FreshDatabase()
        ' The user's Running type ID is kept so tests can add exercises after a backup.
        iRunning = TypeID(AddUser("Alice"), "Running")
        ' Deleted here so each test starts with no backup file, and the existence check after
        ' BackUp means something.
        IO.File.Delete(sBackup)
        frm = New frmCalendar
        WithDialogs(Sub() frm.Show(), Press("Continue Trial"))
    End Sub

    ''' <summary>
    ''' Types the path into Mono's file dialog and presses its button.
    ''' </summary>
    Private Function ChooseFile(ByVal sButton As String) As Action(Of Form)
        Return Sub(f)
                   ' Of the dialog's plain ComboBoxes, the one whose text does not begin with
                   ' Backup files takes the path, so the filter box is left alone.
                   f.Controls.OfType(Of ComboBox).First(Function(cb) cb.GetType Is GetType(ComboBox) AndAlso Not cb.Text.StartsWith("Backup files")).Text = sBackup
                   Click(f, sButton)
               End Sub
    End Function

    Private Sub BackUp()
        WithDialogs(Sub() frm.BackupRestoreToolStripMenuItem.PerformClick(),
                    Sub(f)
                        CType(f, frmBackup).cmdBackup.PerformClick()
                        f.Close()
                    End Sub,
                    ChooseFile("Save"), Press("OK"))
    End Sub

    <Fact>
    Public Sub RestoreBringsBackTheBackedUpData()
        BackUp()
        Assert.True(IO.File.Exists(sBackup))
        ' Added after the backup, so a restore should take it away again.
        AddExercise(iRunning, Today, "0:30:00", 3)
        WithDialogs(Sub() frm.BackupRestoreToolStripMenuItem.PerformClick(),
                    Sub(f)
                        CType(f, frmBackup).cmdRestore.PerformClick()
                        Assert.True(CType(f, frmBackup).FilesRestored)
                        f.Close()
                    End Sub,
                    ChooseFile("Open"), Press("Yes"), Press("OK"))
        ' A count of zero shows the restore replaced the data, and the user list reads Alice
        ' again.
        Assert.Equal(0, New clsReports().GetExerciseCount())
        Assert.Equal("Alice", frm.cbUser.Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub RestoreAnsweredNoChangesNothing()
        BackUp()
        AddExercise(iRunning, Today, "0:30:00", 3)
        ' Opened directly rather than from the menu, so its FilesRestored flag can be read after
        ' it closes.
        Dim frmBack As New frmBackup
        WithDialogs(Sub() frmBack.ShowDialog(),
                    Sub(f)
                        frmBack.cmdRestore.PerformClick()
                        f.Close()
                    End Sub,
                    ChooseFile("Open"), Press("No"))
        ' Answering No restores nothing: the flag stays false, and the exercise added after the
        ' backup is still counted.
        Assert.False(frmBack.FilesRestored)
        Assert.Equal(1, New clsReports().GetExerciseCount())
        frm.Close()
    End Sub

    <Fact>
    Public Sub HowDoIOpensTheHelpPageBesideTheProgram()
        ' The working directory is set to the program's folder first, so the check does not depend
        ' on where the test runner starts.
        Environment.CurrentDirectory = Application.StartupPath
        frm.HowDoIToolStripMenuItem.PerformClick()
        Dim frmHelp As frmHelpViewer = Application.OpenForms.OfType(Of frmHelpViewer).Single
        Assert.EndsWith("ExLogHelp.htm", frmHelp.txtUrl.Text)
        Assert.True(IO.File.Exists(IO.Path.Combine(Application.StartupPath, "ExLogHelp.htm")))
        frmHelp.Close()
        frm.Close()
    End Sub
End Class
