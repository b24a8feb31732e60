''' <summary>
''' Help > About: the program's name, version, copyright, company and description, from the
''' assembly information as the splash screen shows it.
''' </summary>
Public NotInheritable Class frmAboutBox

    ''' <summary>
    ''' Fills the dialog from the assembly's attributes when it loads. Any failure is logged through
    ''' clsErrorHandler and shown to the user as an error, so no exception leaves the Load event.
    ''' </summary>
    Private Sub frmAboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = "About " & My.Application.Info.Title
            lblProductName.Text = My.Application.Info.ProductName
            ' Shows all four parts of the version number joined by dots, with the Revision
            ' included even when it is 0.
            lblVersion.Text = String.Format("Version {0}.{1:0}.{2}.{3}", My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision)
            lblCopyright.Text = My.Application.Info.Copyright
            lblCompanyName.Text = My.Application.Info.CompanyName
            lblDescription.Text = My.Application.Info.Description
        Catch ex As Exception
            ' The form keeps no notify field, so one is created here just for the error message.
            Dim notify As New clsNotify
            Dim objErr As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", objErr.InsertError("frmAboutBox.frmAboutBox_Load->" & ex.Message), "Program Error")
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

End Class
