''' <summary>
''' Holds one course record for an exercise type in private fields and moves it to and from the
''' Courses table through a clsDataAccess instance, building each SQL statement as concatenated text
''' with values formatted by clsUtilityLib helpers. Callers set properties, then call InsertCourse,
''' UpdateCourse or CourseExists, or set Course_ID and call GetCourse to fill the properties from
''' the database. GetCourses and CourseExists both filter on the current Exercise_Type_ID, so it has
''' to be set before they run. No connection is held between calls, because clsDataAccess opens and
''' closes one for each statement.
''' </summary>
Public Class clsCourses

#Region "class data declarations"
    Private iCourseID As Integer
    Private iExTypeID As Integer
    Private sCourseName As String
    Private fCourseMiles As Double
    Private fCourseKilometers As Double
    Private bIsActive As Boolean
    Private sCourseDescription As String
    Private db As clsDataAccess
    Private util As clsUtilityLib
#End Region

#Region "class constructor method"
    Public Sub New()
        Try
            util = New clsUtilityLib
            db = New clsDataAccess

            ' Miles and kilometers start at -1 rather than 0, and GetCourse passes -1 as the
            ' DsFltField fallback for these columns too, so both paths use the same marker value.
            fCourseMiles = -1
            fCourseKilometers = -1

        Catch ex As Exception
            ' Each Catch here puts the method name in front of the inner message and keeps the
            ' original as InnerException, so errors read like
            ' clsCourses.InsertCourse->clsDataAccess.ExecSQL->... up the chain.
            Throw New Exception("clsCourses.New->" & ex.Message, ex)
        End Try

    End Sub

#End Region

#Region "InsertCourse method"

    Public Function InsertCourse() As Integer

        Try
            Dim iReturnVal As Integer
            Dim sSQLCmd As String
            Dim sIDVal As String

            sIDVal = ""

            ' Is_Active is always written as true on insert, whatever bIsActive holds, and
            ' Exercise_Type_ID goes in as the raw integer, so a type that was never set inserts 0.
            sSQLCmd = "INSERT INTO Courses (Exercise_Type_ID, Course_Name, Course_Miles, Course_Kilometers, Course_Description, Is_Active) VALUES (" & iExTypeID & ", " & util.StrOrNull(sCourseName, True, True) & ", " & util.NumberOrNull(fCourseMiles) & ", " & util.NumberOrNull(fCourseKilometers) & ", " & util.StrOrNull(sCourseDescription, True, True) & ", " & util.BoolValue(True) & ")"

            ' No DataSet is passed, so ExecSQL takes its ExecuteNonQuery path and iReturnVal
            ' receives the affected-row count.
            db.ExecSQL(sSQLCmd, iReturnVal)

            If iReturnVal > 0 Then
                'If Insert successful, get the new ID that was inserted, and pass back to calling program/function
                sSQLCmd = "SELECT MAX(Course_ID) FROM Courses WHERE Exercise_Type_ID = " & iExTypeID
                ' The new ID is taken as the largest Course_ID within this exercise type, which
                ' holds only while the row just inserted has the highest ID for that type.
                db.ExecScalarSQL(sSQLCmd, sIDVal)
            End If

            ' If no row was inserted, sIDVal is still empty, so CInt raises an error that the
            ' Catch below wraps.
            InsertCourse = CInt(sIDVal)

        Catch ex As Exception
            Throw New Exception("clsCourses.InsertCourse->" & ex.Message, ex)
        End Try

    End Function
#End Region

#Region "UpdateCourse method"
    Public Function UpdateCourse() As Boolean

        Try
            Dim iReturnVal As Integer
            Dim sSQLCmd As String

            iReturnVal = 0

            ' Rewrites every editable column of the row whose Course_ID equals iCourseID;
            ' Exercise_Type_ID is left unchanged, and unlike the insert, Is_Active takes
            ' bIsActive.
            sSQLCmd = "UPDATE Courses " & _
                "SET Course_Name = " & util.StrOrNull(sCourseName, True, True) & ", " & _
                    "Course_Miles = " & util.NumberOrNull(fCourseMiles) & ", " & _
                    "Course_Kilometers = " & util.NumberOrNull(fCourseKilometers) & ", " & _
                    "Course_Description = " & util.StrOrNull(sCourseDescription, True, True) & ", " & _
                    "Is_Active = " & util.BoolValue(bIsActive) & " " & _
                "WHERE Course_ID = " & iCourseID

            db.ExecSQL(sSQLCmd, iReturnVal)

            ' True only when at least one row matched; a Course_ID that was never set (0) or no
            ' longer exists gives False rather than an error.
            UpdateCourse = iReturnVal > 0

        Catch ex As Exception
            Throw New Exception("clsCourses.UpdateCourse->" & ex.Message, ex)
        End Try
    End Function
#End Region

#Region "UpdateCourses method"
    Public Sub UpdateCourses(ByVal dtblCourses As DataTable)
        'Not currently being used (7/6/06).  Leaving code here, just in case we
        'want to use this idea of 'overloading' for other classes/methods which have variations
        'of fields they return, based on the calling function's needs.

        Try
            Dim i As Integer
            Dim iReturnVal As Integer
            Dim sSQLCmd As String

            iReturnVal = 0

            If Not dtblCourses Is Nothing Then
                For i = 0 To dtblCourses.Rows.Count - 1
                    ' Values are read by column name with 0 as the numeric fallback, so a row
                    ' missing Course_ID targets Course_ID = 0, and Is_Active is written as the
                    ' row's integer rather than through util.BoolValue.
                    sSQLCmd = "UPDATE Courses " & _
                        "SET Course_Name = " & util.StrOrNull(util.DsStrField(dtblCourses, i, "Course_Name", False, Nothing), True, True) & ", " & _
                            "Course_Miles = " & util.NumberOrNull(util.DsFltField(dtblCourses, i, "Course_Miles", 0)) & ", " & _
                            "Course_Kilometers = " & util.NumberOrNull(util.DsFltField(dtblCourses, i, "Course_Kilometers", 0)) & ", " & _
                            "Course_Description = " & util.StrOrNull(util.DsStrField(dtblCourses, i, "Course_Description", False, Nothing), True, True) & ", " & _
                            "Is_Active = " & util.DsIntField(dtblCourses, i, "Is_Active", 0) & " " & _
                        "WHERE Course_ID = " & util.DsIntField(dtblCourses, i, "Course_ID", 0)

                    ' Each row runs as its own statement on its own connection with no
                    ' transaction, so if a later row throws, the earlier rows stay updated.
                    db.ExecSQL(sSQLCmd, iReturnVal)
                Next
            End If

        Catch ex As Exception
            Throw New Exception("clsCourses.UpdateCourses->" & ex.Message, ex)
        End Try
    End Sub
#End Region

#Region "GetCourses method"
    Public Function GetCourses(Optional ByVal bOnlyGetActive As Boolean = True) As DataSet

        Try
            Dim dsCourses As DataSet
            Dim iNumRows As Integer
            Dim sWhere As String
            Dim sSQLCmd As String

            ' A DataSet that is not Nothing must be passed so that ExecSQL fills it instead of
            ' running ExecuteNonQuery; ExecSQL swaps in its own filled DataSet through ByRef.
            dsCourses = New DataSet

            sWhere = ""
            If bOnlyGetActive = True Then
                ' The trailing space keeps this clause apart from ORDER BY; for type 3 with the
                ' default, the text reads WHERE Exercise_Type_ID = 3 AND Is_Active = (BoolValue
                ' text) ORDER BY Course_Name.
                sWhere = "AND Is_Active = " & util.BoolValue(True) & " "
            End If

            sSQLCmd = "SELECT Course_ID, Exercise_Type_ID, Course_Name, Course_Miles, Course_Kilometers, Course_Description, Is_Active FROM Courses " & _
                    "WHERE Exercise_Type_ID = " & iExTypeID & " " & sWhere & "ORDER BY Course_Name"

            db.ExecSQL(sSQLCmd, iNumRows, dsCourses)

            GetCourses = dsCourses

        Catch ex As Exception
            Throw New Exception("clsCourses.GetCourses->" & ex.Message, ex)
        End Try
    End Function
#End Region

#Region "GetCourse method"
    Public Sub GetCourse()

        Try
            Dim dsCourse As DataSet
            Dim iNumRows As Integer
            Dim sSQLCmd As String

            dsCourse = New DataSet

            sSQLCmd = "SELECT Exercise_Type_ID, Course_Name, Course_Miles, Course_Kilometers, Course_Description, Is_Active FROM Courses WHERE Course_ID = " & iCourseID

            db.ExecSQL(sSQLCmd, iNumRows, dsCourse)

            ' With no matching row, every field keeps its earlier value and no error is raised.
            If iNumRows > 0 Then
                iExTypeID = util.DsIntField(dsCourse.Tables(0), 0, "Exercise_Type_ID", 0)
                sCourseName = util.DsStrField(dsCourse.Tables(0), 0, "Course_Name", False, Nothing)
                fCourseMiles = util.DsFltField(dsCourse.Tables(0), 0, "Course_Miles", -1)
                fCourseKilometers = util.DsFltField(dsCourse.Tables(0), 0, "Course_Kilometers", -1)
                sCourseDescription = util.DsStrField(dsCourse.Tables(0), 0, "Course_Description", False, Nothing)
                ' The integer flag becomes text, goes through util.BoolToString with the strings
                ' True and False, and CBool turns the result into the Boolean.
                bIsActive = CBool(util.BoolToString(CStr(util.DsIntField(dsCourse.Tables(0), 0, "Is_Active", 0)), "True", "False"))
            End If

        Catch ex As Exception
            Throw New Exception("clsCourses.GetCourse->" & ex.Message, ex)
        End Try
    End Sub
#End Region

#Region "CourseExists helper function"
    Public Function CourseExists() As Boolean

        Try
            Dim sChkName As String
            Dim sSQLCmd As String

            sChkName = ""

            ' The field starts at 0, so the lookup is skipped only when a negative type was set,
            ' and the method then returns False.
            If iExTypeID > -1 Then
                sSQLCmd = "SELECT Course_Name FROM Courses WHERE Course_Name = '" & util.AddApostrophe(sCourseName) & "' AND Exercise_Type_ID = " & iExTypeID

                db.ExecScalarSQL(sSQLCmd, sChkName)
            End If

            ' ExecScalarSQL yields the empty string when no row matches, so any non-empty result
            ' means a course with this exact name already exists for the type.
            CourseExists = Not sChkName = ""

        Catch ex As Exception
            Throw New Exception("clsCourses.CourseExists->" & ex.Message, ex)
        End Try

    End Function
#End Region

#Region "class property procedures"
    ''' <summary>
    ''' Must be set before GetCourse or UpdateCourse; InsertCourse returns the new ID but does not
    ''' store it here.
    ''' </summary>
    Public Property Course_ID() As Integer
        Get
            Course_ID = iCourseID
        End Get
        Set(ByVal Value As Integer)
            iCourseID = Value
        End Set
    End Property

    Public Property Exercise_Type_ID() As Integer
        Get
            Exercise_Type_ID = iExTypeID
        End Get
        Set(ByVal Value As Integer)
            iExTypeID = Value
        End Set
    End Property

    Public Property Course_Name() As String
        Get
            Course_Name = sCourseName
        End Get
        Set(ByVal Value As String)
            sCourseName = Value
        End Set
    End Property

    Public Property Course_Miles() As Double
        Get
            Course_Miles = fCourseMiles
        End Get
        Set(ByVal Value As Double)
            fCourseMiles = Value
        End Set
    End Property

    Public Property Course_Kilometers() As Double
        Get
            Course_Kilometers = fCourseKilometers
        End Get
        Set(ByVal Value As Double)
            fCourseKilometers = Value
        End Set
    End Property

    Public Property Is_Active() As Boolean
        Get
            Is_Active = bIsActive
        End Get
        Set(ByVal Value As Boolean)
            bIsActive = Value
        End Set
    End Property

    Public Property Course_Description() As String
        Get
            Course_Description = sCourseDescription
        End Get
        Set(ByVal Value As String)
            sCourseDescription = Value
        End Set
    End Property
#End Region

End Class
