Option Explicit On
Public Class frmTextRptCriteria

    Private notify As clsNotify 'handles ok/error messages
    Private iExTypeID As Integer = -1 'the form passes the exercise_type to use
    Private iUserID As Integer = -1 'the form passes the current user
    Private extype As New clsExercise_Types 'holds the exercise type info and allows access to variables
    Private user As New clsUsers 'holds the current user's info
    Private util As New clsUtilityLib 'creates some custom list boxes
    Private hashWorkouts As Hashtable 'holds the different workout names as hash values for the listbox
    Private hashCourses As Hashtable 'holds the different courses as hash values for the listbox
    Private sExtraQueryCriteria As String = "" 'the sql command for extra options to further filter the report
    Private sSelectedCriteria As String = "" 'a list of the criteria being used for filtering the report; used on the report itself

    ''' <summary>
    ''' enables the options based on the chosen exercise type
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub frmTextRptCriteria_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Created first so the Catch below can report through it.
            notify = New clsNotify

            ' Exercise_Type_ID must be set before the form is shown; -1 means it never was, and
            ' every filter is left as designed.
            If iExTypeID <> -1 Then
                If extype.Inc_Courses Then
                    'fill the courses listbox
                    FillCoursesListBox()
                Else
                    ' Disabled rather than hidden. cmdOK_Click checks the same flag, so this list
                    ' never adds to the query.
                    lblCourses.Enabled = False
                    lstCourses.Enabled = False
                End If

                If extype.Inc_Workout_Types Then
                    'fill the workout listbox
                    FillWorkoutListBox()
                Else
                    lblWorkouts.Enabled = False
                    lstWorkouts.Enabled = False
                End If

                'set the distance label and distance enabled
                ShowDistanceFields()
            Else
                notify.WarningNotification("No Exercise Type was passed in to the form.", "Missing Data Values")
            End If
        Catch ex As Exception
            Dim objHandler As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", objHandler.InsertError("frmTextRptCriteria.frmTextRptCriteria_Load->" & ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' loads the courses based on the selected exercise type
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillCoursesListBox()
        Try
            Dim objCourses As New clsCourses
            Dim ds As New DataSet

            If extype.Inc_Courses Then
                objCourses.Exercise_Type_ID = iExTypeID 'only the courses for this exercise type
                ds = objCourses.GetCourses(False) 'only the active

                'fill the list box    
                util.FillListBox(lstCourses, ds, hashCourses, "Course_Name", "Course_ID")
            End If
        Catch ex As Exception
            ' Rethrown with the method path so the Load handler logs the full chain.
            Throw New Exception("frmTextRptCriteria.FillCoursesListBox->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' loads the workout types based on the selected exercise type
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillWorkoutListBox()
        Try
            Dim objWorkouts As New clsWorkout_Types
            Dim ds As New DataSet

            If extype.Inc_Workout_Types Then
                objWorkouts.Exercise_Type_ID = iExTypeID 'only the workout types for this exercise type
                ds = objWorkouts.GetWorkoutTypes(False) 'only the active

                'fill the list box    
                util.FillListBox(lstWorkouts, ds, hashWorkouts, "Workout_Type", "Workout_Type_ID")
            End If
        Catch ex As Exception
            Throw New Exception("frmTextRptCriteria.FillWorkoutListBox->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' enables the distance based on the exercise type and sets the distance label based on the user's settings
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowDistanceFields()
        Try
            grpDistance.Enabled = extype.Inc_Distance
            ' This text is also the column name in the distance condition built on OK, so changing
            ' these words changes the query. Distance_Is_Miles comes from the user loaded through
            ' User_ID.
            lblDistance.Text = CStr(IIf(user.Distance_Is_Miles, "Miles", "Kilometers"))
            ' Keeps the auto-sized label ending 5 pixels left of the comparison box after its text
            ' changes width.
            lblDistance.Left = cbDistanceEquals.Left - lblDistance.Width - 5

        Catch ex As Exception
            Throw New Exception("frmTextRptCriteria.ShowDistanceFields->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the user's selection(s) and forms a where clause to filter the report
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            'options on form can add to the basic query. Build the extra where clause here
            'this is set as a variable to send back to the form that created this form
            Dim i As Integer
            Dim sCourse As String = ""
            Dim sWorkout As String = ""
            Dim sDistance As String = ""

            'add the courses
            If extype.Inc_Courses Then
                For i = 0 To lstCourses.SelectedItems.Count - 1
                    'check if this is the first one
                    If sCourse = "" Then
                        ' Selected course IDs 3 and 7 give "AND detail.Course_ID IN (3,7) ". With
                        ' no selection the string stays empty and no course condition is added.
                        sCourse &= "AND detail.Course_ID IN (" & hashCourses(lstCourses.SelectedItems(i))
                    Else
                        sCourse &= "," & hashCourses(lstCourses.SelectedItems(i))
                    End If
                Next

                'check if anything was added and close it off if was
                If sCourse <> "" Then
                    'close the parens
                    sCourse &= ") "

                    'set a list of selected criteria 
                    sSelectedCriteria &= ControlChars.NewLine & "Courses"
                End If
            End If

            'add the workout types
            If extype.Inc_Workout_Types Then
                For i = 0 To lstWorkouts.SelectedItems.Count - 1
                    If sWorkout = "" Then
                        ' Built the same way as the courses, e.g. "AND detail.Workout_Type_ID IN
                        ' (2) ". Each part starts with AND so the calling report can append it to
                        ' its own where clause.
                        sWorkout &= "AND detail.Workout_Type_ID IN (" & hashWorkouts(lstWorkouts.SelectedItems(i))
                    Else
                        sWorkout &= "," & hashWorkouts(lstWorkouts.SelectedItems(i))
                    End If
                Next

                If sWorkout <> "" Then
                    'close the parens
                    sWorkout &= ") "
                    sSelectedCriteria &= ControlChars.NewLine & "Workouts"
                End If
            End If

            'add the distance
            'error handling protects if value was not filled in correctly
            If extype.Inc_Distance AndAlso (util.VerifyNumber(txtDistanceValue.Text) <> 0 And cbDistanceEquals.Text <> "") Then
                ' The distance label's text is used as the column name, so with miles, ">=" and 5
                ' the condition is "AND Miles >= 5 ". A value of 0, an empty box or no chosen
                ' comparison adds no distance condition. Only the number read from the box is
                ' written, so typed text never reaches the query.
                sDistance = "AND " & lblDistance.Text & " " & cbDistanceEquals.Text & " " & util.NumberOrNull(util.VerifyNumber(txtDistanceValue.Text)) & " "
                'set a list of the selected criteria
                sSelectedCriteria &= ControlChars.NewLine & "Distance"
            End If

            'set the where clause for the rpt to use to further define the query
            sExtraQueryCriteria = sCourse & sWorkout & sDistance

        Catch ex As Exception
            Dim objHandler As New clsErrorHandler
            ' cmdOK still closes the dialog with OK, and ExtraQueryCriteria keeps its earlier
            ' value.
            notify.ErrorNotification("Could not make criteria selection.", objHandler.InsertError("frmTextRptCriteria.cmdOK_Click->" & ex.Message), "Program Error")
        End Try
    End Sub

    Public WriteOnly Property Exercise_Type_ID() As Integer
        Set(ByVal Value As Integer)
            ' Setting this loads the exercise type at once, and the Load handler reads its flags.
            iExTypeID = Value
            'load the extype to fill the form values
            extype.Exercise_Type_ID = iExTypeID
            extype.GetExerciseType()
        End Set
    End Property

    Public WriteOnly Property User_ID() As Integer
        Set(ByVal Value As Integer)
            iUserID = Value
            user.User_ID = iUserID
            user.GetUser()
        End Set
    End Property

    'returns extra criteria for further limiting of the report
    Public ReadOnly Property ExtraQueryCriteria() As String
        Get
            ' Empty when no filter was chosen or OK was never pressed.
            Return sExtraQueryCriteria
        End Get
    End Property

    'returns the extra criteria chosen for further limiting of the report
    Public ReadOnly Property SelectedCriteria() As String
        Get
            ' Each filter name is preceded by a newline, e.g. a newline and "Courses", then a
            ' newline and "Distance".
            Return sSelectedCriteria
        End Get
    End Property
End Class
