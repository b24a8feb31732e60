''' <summary>
''' Shows the help page in an embedded web browser with back, forward, go and stop commands and an
''' address box. On load it fills the address box with ExLogHelp.htm in the current directory and
''' navigates there; every later navigation also reads the address box through LoadPage. All the
''' resize events feed into ResizeWebViewer, which stretches the browser's panel to fit the form.
''' The helper methods rethrow errors with their own name as a prefix, and each event handler
''' catches the error, logs it through clsErrorHandler and shows it through the notify instance
''' created on load.
''' </summary>
Public Class frmHelpViewer
    Dim notify As clsNotify

#Region "Form Handlers"
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' When form loads, try to open the ExLogHelp.htm in the current
    ' directory.
    '
    Private Sub frmWebViewer_Load(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Created before the other steps so the catch block below can report a failure in
            ' sizing or navigation.
            notify = New clsNotify()

            ' Sizing the panel before navigating makes the page appear at the form's starting
            ' size.
            ResizeWebViewer()

            'load help - the current directory contains the help file.
            txtUrl.Text = CurDir() & "\ExLogHelp.htm"
            ' The path comes from the working directory at the moment the form loads, which need
            ' not be the program's own folder, so the page is found only if the help file sits
            ' there.
            LoadPage()

        Catch ex As Exception
            Dim strMsg As String
            Dim objErr As clsErrorHandler

            objErr = New clsErrorHandler
            ' InsertError receives the whole chain of method names, and its return value is the
            ' text shown to the user. A failure inside LoadPage, for example, arrives as
            ' "frmHelpViewer.frmWebViewer_Load->frmHelpViewer.LoadPage->" followed by the original
            ' message.
            strMsg = objErr.InsertError("frmHelpViewer.frmWebViewer_Load->" & ex.Message)
            notify.ErrorNotification("Could not load page.", strMsg, "Program Error")
        End Try
    End Sub
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'LoadPage - load a new webpage
    '
    Private Sub LoadPage()
        Try
            ' Navigates to whatever text is in the address box, unchecked, so loading the form,
            ' clicking Go and pressing Enter all share this one path.
            myBrowser.Navigate(txtUrl.Text)
        Catch ex As Exception
            ' Keeps the original exception as the inner exception and adds this method's name, so
            ' the handler that catches it can log the call path.
            Throw New System.Exception("frmHelpViewer.LoadPage->" & ex.Message, ex)
        End Try
    End Sub
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Move to previously visited web page
    '
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        Try
            ' GoBack returns False when there is no earlier page. That result is ignored, so
            ' clicking Back with no history simply does nothing.
            myBrowser.GoBack()
        Catch ex As Exception
            Dim strMsg As String
            Dim objErr As clsErrorHandler

            objErr = New clsErrorHandler
            strMsg = objErr.InsertError("frmHelpViewer.cmdBack_Click->" & ex.Message)
            notify.ErrorNotification("Could not load page.", strMsg, "Program Error")
        End Try
    End Sub
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Move to nextly visited web page
    '
    Private Sub cmdForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdForward.Click
        Try
            ' As with Back, GoForward's Boolean result is ignored, so nothing happens when there
            ' is no later page.
            myBrowser.GoForward()
        Catch ex As Exception
            Dim strMsg As String
            Dim objErr As clsErrorHandler

            objErr = New clsErrorHandler
            strMsg = objErr.InsertError("frmHelpViewer.cmdForward_Click->" & ex.Message)
            notify.ErrorNotification("Could not load page.", strMsg, "Program Error")
        End Try
    End Sub
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Load page entered in Url
    '
    Private Sub cmdGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGo.Click
        Try
            ' Errors from LoadPage arrive here already prefixed with "frmHelpViewer.LoadPage->".
            LoadPage()
        Catch ex As Exception
            Dim strMsg As String
            Dim objErr As clsErrorHandler

            objErr = New clsErrorHandler
            strMsg = objErr.InsertError("frmHelpViewer.cmdGo_Click->" & ex.Message)
            notify.ErrorNotification("Could not load page.", strMsg, "Program Error")
        End Try
    End Sub
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Stop loading the current page.
    '
    Private Sub cmdStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            myBrowser.Stop()
        Catch ex As Exception
            Dim strMsg As String
            Dim objErr As clsErrorHandler

            objErr = New clsErrorHandler
            strMsg = objErr.InsertError("frmHelpViewer.cmdStop_Click->" & ex.Message)
            notify.ErrorNotification("Could not load page.", strMsg, "Program Error")
        End Try
    End Sub
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' When screen is maximized, sets the Webbrowser size to make it 
    ' fit the screen.
    '
    Private Sub frmWebViewer_MaximumSizeChanged(ByVal sender As System.Object, _
                                                ByVal e As System.EventArgs) _
                                                Handles Me.MaximumSizeChanged
        Try
            ' Covers a change of the form's maximum size, which the SizeChanged and ResizeEnd
            ' handlers below do not.
            ResizeWebViewer()
        Catch ex As Exception
            Dim strMsg As String
            Dim objErr As clsErrorHandler

            objErr = New clsErrorHandler
            strMsg = objErr.InsertError("frmHelpViewer.frmWebViewer_MaximumSizeChanged->" & ex.Message)
            notify.ErrorNotification("Problem on resize.", strMsg, "Program Error")
        End Try
    End Sub
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' After screen is resized, set the webbrowser size to make it 
    ' fit the screen.
    '
    Private Sub frmWebViewer_ResizeEnd(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) _
                                       Handles Me.ResizeEnd
        Try
            ' ResizeEnd fires once, after the user finishes dragging the border.
            ResizeWebViewer()
        Catch ex As Exception
            Dim strMsg As String
            Dim objErr As clsErrorHandler

            objErr = New clsErrorHandler
            strMsg = objErr.InsertError("frmHelpViewer.frmWebViewer_ResizeEnd->" & ex.Message)
            notify.ErrorNotification("Problem on resize.", strMsg, "Program Error")
        End Try
    End Sub
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Resize the webbrowser to fit the screen.
    ' 
    Private Sub ResizeWebViewer()
        Try
            ' The panel is sized from the form's outer size. For an 800 by 600 form whose panel
            ' top is at 40, the width becomes 789 and the height 600 - 40 - 35 = 525.
            Me.Panel1.Width = Me.Width - 11
            Me.Panel1.Height = Me.Height - Me.Panel1.Top - 35
        Catch ex As Exception
            Throw New System.Exception("frmHelpViewer.ResizeWebViewer->" & ex.Message, ex)
        End Try
    End Sub
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' As screen is being resized, sets the Webbrowser size to make it 
    ' fit the screen.
    '
    Private Sub frmWebViewer_SizeChanged(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs) _
                                         Handles Me.SizeChanged
        Try
            ' SizeChanged fires again and again while the user drags and also on maximize or
            ' restore, so ResizeWebViewer must stay cheap.
            ResizeWebViewer()
        Catch ex As Exception
            Dim strMsg As String
            Dim objErr As clsErrorHandler

            objErr = New clsErrorHandler
            strMsg = objErr.InsertError("frmHelpViewer.frmWebViewer_SizeChanged->" & ex.Message)
            notify.ErrorNotification("Problem on resize.", strMsg, "Program Error")
        End Try
    End Sub

#End Region

    Private Sub txtUrl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUrl.KeyPress
        Try
            ' If they press enter, go ahead and load page.
            If e.KeyChar = vbCr Then
                LoadPage()
            End If

        Catch ex As Exception
            Dim strMsg As String
            Dim objErr As clsErrorHandler

            objErr = New clsErrorHandler
            strMsg = objErr.InsertError("frmHelpViewer.txtUrl_KeyPress->" & ex.Message)
            notify.ErrorNotification("Could not load page.", strMsg, "Program Error")
        End Try
    End Sub

End Class
