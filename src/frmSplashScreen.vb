Public NotInheritable Class frmSplashScreen

  ''' <summary>
  ''' Version.Text holds placeholders from the designer, which Format fills with the assembly
  ''' version.
  ''' </summary>
  Private Sub frmSplashScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Set up the dialog text at runtime according to the application's assembly information.  
    Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision)

    Copyright.Text = My.Application.Info.Copyright

    Me.SendToBack()

  End Sub

End Class
