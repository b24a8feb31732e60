' Lets one user pick the calendar header's background and text colors, previewing each choice on
' lblHeader before anything is stored. The caller must set User_ID before the form loads; Load
' then fetches the user for the window title and paints the header with that user's saved colors.
' The color buttons and Default change only the preview label. OK writes both label colors through
' prefs and closes with an OK result, while Cancel closes without saving. After closing, the
' caller can read the chosen colors from CalendarBackColor and CalendarForeColor.
Option Explicit On
Public Class frmUserPrefs

    ''' <summary>
    ''' -1 means no user has been given; Load treats it as an error, so User_ID must be set before
    ''' the form is shown.
    ''' </summary>
    Dim iUserID As Integer = -1
    Dim notify As ExerciseLog2.clsNotify
    Dim prefs As ExerciseLog2.clsUser_Preferences
    Dim user As ExerciseLog2.clsUsers

    Private Sub frmUserPrefs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            notify = New ExerciseLog2.clsNotify
            prefs = New ExerciseLog2.clsUser_Preferences
            user = New ExerciseLog2.clsUsers

            ' Formats as the full month name, a comma, then the four-digit year.
            lblHeader.Text = Format(Today, "MMMM, yyyy")

            If iUserID <> -1 Then
                user.User_ID = iUserID
                user.GetUser()

                Me.Text = "User Preferences (" & user.User_Name & ")"

                ' prefs needs the user ID before GetColorsForUser asks it for saved colors.
                prefs.User_ID = iUserID

                Call GetColorsForUser()
            Else
                ' The Catch below handles this, so the error is logged and reported, and the form
                ' still opens with the label's designer colors.
                Throw New Exception("Programming Error - No User ID passed in to the form.")
            End If
        Catch ex As Exception
            Dim error_messaging = New ExerciseLog2.clsErrorHandler
            notify.ErrorNotification("Could not load page.", error_messaging.InsertError("frmUserPrefs.frmUserPrefs_Load->" & ex.Message), "Program Error")
        End Try

    End Sub

    Private Sub GetColorsForUser()

        Try
            lblHeader.BackColor = prefs.GetCalendarBackColorPref()
            lblHeader.ForeColor = prefs.GetCalendarForeColorPref()

        Catch ex As Exception
            ' Prefixes the method name and keeps the original as the inner exception; Load's
            ' handler adds its own prefix, so the logged message reads as a call path.
            Throw New Exception("frmUserPrefs.GetColorsForUser->" & ex.Message, ex)
        End Try

    End Sub

    Private Sub cmdBackground_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackground.Click

        Try
            ' ColorDialog1 is shared with cmdText; choosing Cancel in the dialog leaves the color
            ' as it was.
            If ColorDialog1.ShowDialog() = DialogResult.OK Then
                'change background
                lblHeader.BackColor = ColorDialog1.Color
            End If

        Catch ex As Exception
            Dim error_messaging = New ExerciseLog2.clsErrorHandler
            notify.ErrorNotification("Could not load page.", error_messaging.InsertError("frmUserPrefs.cmdBackground_Click->" & ex.Message), "Program Error")
        End Try

    End Sub

    Private Sub cmdText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdText.Click

        Try
            If ColorDialog1.ShowDialog() = DialogResult.OK Then
                'change text color
                lblHeader.ForeColor = ColorDialog1.Color
            End If
        Catch ex As Exception
            Dim error_messaging = New ExerciseLog2.clsErrorHandler
            notify.ErrorNotification("Could not load page.", error_messaging.InsertError("frmUserPrefs.cmdText_Click->" & ex.Message), "Program Error")
        End Try

    End Sub

    Private Sub cmdDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDefault.Click

        Try
            ' Only the preview changes; the defaults are stored only if OK is pressed afterwards.
            lblHeader.ForeColor = prefs.DefaultCalendarForeColor

            lblHeader.BackColor = prefs.DefaultCalendarBackColor
        Catch ex As Exception
            Dim error_messaging = New ExerciseLog2.clsErrorHandler
            notify.ErrorNotification("Could not load page.", error_messaging.InsertError("frmUserPrefs.cmdDefault_Click->" & ex.Message), "Program Error")
        End Try

    End Sub

   
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Try
            ' Back color is saved first, then fore color; if either call throws, the form stays
            ' open and DialogResult is not set to OK.
            prefs.SetCalendarBackColorPref(lblHeader.BackColor)
            prefs.SetCalendarForeColorPref(lblHeader.ForeColor)

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            Dim error_messaging = New ExerciseLog2.clsErrorHandler
            notify.ErrorNotification("Could not save defaults.", error_messaging.InsertError("frmUserPrefs.cmdOK_Click->" & ex.Message), "Program Error")
        End Try

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            Dim error_messaging = New ExerciseLog2.clsErrorHandler
            notify.ErrorNotification("Could not save defaults.", error_messaging.InsertError("frmUserPrefs.cmdCancel_Click->" & ex.Message), "Program Error")
        End Try

    End Sub

    ''' <summary>
    ''' Only Load reads this value, so setting it after the form has loaded has no effect.
    ''' </summary>
    Public WriteOnly Property User_ID() As Integer
        Set(ByVal value As Integer)
            iUserID = value
        End Set
    End Property

    ''' <summary>
    ''' Reflects the label whether the form closed with OK or Cancel, so callers should check
    ''' DialogResult first.
    ''' </summary>
    Public ReadOnly Property CalendarBackColor() As Color
        Get
            Return lblHeader.BackColor
        End Get
    End Property

    Public ReadOnly Property CalendarForeColor() As Color
        Get
            Return lblHeader.ForeColor
        End Get
    End Property


End Class
