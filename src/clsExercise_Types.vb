' Keeps one exercise type's data in private fields and moves it to and from the Exercise_Types,
' Exercise_Type_Setup and Exercise_Type_Field_Def tables, using SQL text built by concatenation
' and run through clsDataAccess. Callers set properties first (User_ID for per-user queries,
' Exercise_Type_ID for loads and updates), because the data methods read and write those shared
' fields rather than take arguments. GetExerciseType fills the fields from all three tables, and
' InsertExerciseType and UpdateExerciseType write them back. The custom field list ties each
' Field_Def's position to its Sort_Order. Colours are stored as ARGB integers.
Imports System.Drawing.Color

Public Class clsExercise_Types
    Private db As clsDataAccess
    Private util As clsUtilityLib
    Private iExTypeID As Integer
    Private sExType As String
    Private bIsActive As Boolean
    ''' <summary>
    ''' Stored in Calendar_Color as a single ARGB integer, converted by GetColorValue on write and
    ''' SetColorValue on read.
    ''' </summary>
    Private cCalendarColor As Color
    ''' <summary>
    ''' Scopes the insert, the list queries, the name lookup and the existence check;
    ''' GetExTypeID_ForName throws only when it is -1, ExerciseTypeExists throws for any negative
    ''' value, and the Integer default of 0 passes both checks.
    ''' </summary>
    Private iUserID As Integer
    Private bIncEquipment As Boolean
    Private bIncWorkoutTypes As Boolean
    Private bIncCourses As Boolean
    Private bIncDistance As Boolean
    Private bCalcPace As Boolean
    ''' <summary>
    ''' Holds Field_Def objects whose list index decides Sort_Order (index + 1); Nothing means no
    ''' field rows are written on insert and stored fields are left untouched on update.
    ''' </summary>
    Private aUserFields As ArrayList
    ''' <summary>
    ''' Names of the two types written by InsertDefaultExerciseTypes, also exposed through the
    ''' read-only RunningExType and CyclingExType properties.
    ''' </summary>
    Private Const sRunningExType As String = "Running"
    Private Const sCyclingExType As String = "Cycling"

    ''' <summary>
    ''' Chooses which Exercise_Type_Setup flag GetExerciseTypesWithInclude requires to be true.
    ''' </summary>
    Public Enum ExTypeWithWhat
        Equipment = 0
        WorkoutType = 1
        Courses = 2
    End Enum

    Public Sub New()
        Try
            db = New clsDataAccess
            util = New clsUtilityLib

        Catch ex As Exception
            ' Every method wraps failures the same way: its own name is prefixed to the message
            ' and the original exception is kept as the inner exception, so the message reads as a
            ' call chain.
            Throw New Exception("clsExerciseTypes.New->" & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Writes three tables in order: the main row (always active, whatever bIsActive holds), then
    ''' the setup flags, then one row per custom field, all linked by the id read back after the
    ''' first insert; returns that id.
    ''' </summary>
    Public Function InsertExerciseType() As Integer
        Try
            Dim iCnt As Integer = 0
            Dim sSql As String
            Dim sNew_ID As String = ""
            Dim i As Integer = 0
            Dim oField_Def As Field_Def

            oField_Def = New Field_Def

            ' Insert into Exercise_Types table
            sSql = "INSERT INTO Exercise_Types " & _
                "(Exercise_Type, Is_Active, Calendar_Color, User_ID) " & _
                "VALUES ('" & util.AddApostrophe(sExType) & "', " & _
                util.BoolValue(True) & ", " & GetColorValue() & _
                ", " & iUserID & ")"
            ' The row count returned in iCnt decides whether the id lookup below runs at all.
            db.ExecSQL(sSql, iCnt, Nothing)

            ' get the new exercise_type_id for the record just created
            If iCnt > 0 Then
                ' Reads the user's highest id as the id of the row just inserted. This only
                ' runs when the insert reported at least one row.
                sSql = "SELECT MAX(Exercise_Type_ID) FROM Exercise_Types WHERE User_ID = " & iUserID
                db.ExecScalarSQL(sSql, sNew_ID)
            End If

            ' Setup and field rows need the new Exercise_Type_ID, so they are only written once an
            ' id was read back.
            If sNew_ID <> "" Then
                ' Insert into Exercise_Type_Setup table
                sSql = "INSERT INTO Exercise_Type_Setup " & _
                    "(Exercise_Type_ID, Inc_Equipment, Inc_Workout_Types, Inc_Courses, Inc_Distance, Calculate_Pace) " & _
                    "VALUES (" & sNew_ID & ", " & util.BoolValue(bIncEquipment) & ", " & _
                    util.BoolValue(bIncWorkoutTypes) & ", " & util.BoolValue(bIncCourses) & ", " & _
                    util.BoolValue(bIncDistance) & ", " & util.BoolValue(bCalcPace) & ")"
                db.ExecSQL(sSql, iCnt, Nothing)

                If Not aUserFields Is Nothing Then
                    For i = 0 To aUserFields.Count - 1
                        oField_Def = CType(aUserFields.Item(i), Field_Def)

                        ' Sort_Order comes from list position, so fields A, B, C are stored with
                        ' 1, 2 and 3.
                        sSql = "INSERT INTO Exercise_Type_Field_Def " & _
                            "(Exercise_Type_ID, Field_Name, Sort_Order, Is_Active) " & _
                            "VALUES (" & sNew_ID & ", '" & util.AddApostrophe(oField_Def.FieldName) & "', " & _
                            i + 1 & ", " & util.BoolValue(oField_Def.IsActive) & ")"
                        db.ExecSQL(sSql, iCnt, Nothing)
                    Next
                End If
            End If

            Return CInt(sNew_ID)

        Catch ex As Exception
            Throw New Exception("clsExerciseTypes.InsertExerciseType->" & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Updates the main and setup rows for iExTypeID, then syncs the field definitions: each
    ''' Field_Def is inserted or updated, the ids kept are collected, and any stored field of this
    ''' type missing from that set is deleted with its values. Example: stored ids 4, 5, 7; the list
    ''' holds 4, 7 and a new field that gets id 9; the kept list is "4, 7, 9", the select finds 5,
    ''' and field 5's values and definition are removed.
    ''' </summary>
    Public Function UpdateExerciseType() As Boolean
        Try
            Dim ds As DataSet = New DataSet
            Dim iCnt, i As Integer
            Dim sSql, sStoredFieldIds, sFieldDef_FieldID As String
            Dim oField_Def As Field_Def

            sStoredFieldIds = ""
            oField_Def = New Field_Def
            sFieldDef_FieldID = ""

            ' Unlike the insert, Is_Active here takes bIsActive, so an update can deactivate a
            ' type.
            sSql = "UPDATE Exercise_Types SET Exercise_Type = '" & util.AddApostrophe(sExType) & "', " & _
                   "Is_Active = " & util.BoolValue(bIsActive) & ", Calendar_Color = " & GetColorValue() & " " & _
                   "WHERE Exercise_Type_ID = " & iExTypeID
            db.ExecSQL(sSql, iCnt, Nothing)

            sSql = "UPDATE Exercise_Type_Setup SET Inc_Equipment = " & util.BoolValue(bIncEquipment) & ", Inc_Workout_Types = " & _
            util.BoolValue(bIncWorkoutTypes) & ", Inc_Courses = " & util.BoolValue(bIncCourses) & ", " & _
            "Inc_Distance = " & util.BoolValue(bIncDistance) & ", Calculate_Pace = " & util.BoolValue(bCalcPace) & " " & _
            "WHERE Exercise_Type_ID = " & iExTypeID
            db.ExecSQL(sSql, iCnt, Nothing)

            ' With no custom field list, as on insert, the stored fields are left as they are.
            If aUserFields Is Nothing Then Return True

            For i = 0 To aUserFields.Count - 1
                oField_Def = CType(aUserFields(i), Field_Def)
                ' A negative FieldID marks a field added on the form that has no stored row yet.
                If oField_Def.FieldID < 0 Then
                    ' New record just inserted by user
                    sSql = "INSERT INTO Exercise_Type_Field_Def " & _
                        "(Exercise_Type_ID, Field_Name, Sort_Order, Is_Active) VALUES " & _
                        "(" & iExTypeID & ", '" & util.AddApostrophe(oField_Def.FieldName) & "', " & _
                        i + 1 & ", " & util.BoolValue(oField_Def.IsActive) & ")"
                    db.ExecSQL(sSql, iCnt, Nothing)

                    ' get the field_id assigned to the row just inserted
                    sSql = "SELECT MAX(Field_ID) FROM Exercise_Type_Field_Def WHERE Exercise_Type_ID = " & iExTypeID
                    ' The new row's id is read as the highest Field_ID for this type, so it can
                    ' join the kept-id list.
                    db.ExecScalarSQL(sSql, sFieldDef_FieldID)
                Else
                    ' Existing record
                    sSql = "UPDATE Exercise_Type_Field_Def SET Field_Name = '" & util.AddApostrophe(oField_Def.FieldName) & "', " & _
                        "Sort_Order = " & i + 1 & ", Is_Active = " & util.BoolValue(oField_Def.IsActive) & " " & _
                        "WHERE Field_ID = " & oField_Def.FieldID
                    db.ExecSQL(sSql, iCnt, Nothing)
                    ' Whichever branch ran, sFieldDef_FieldID now holds this field's stored id for
                    ' the list below.
                    sFieldDef_FieldID = CStr(oField_Def.FieldID)
                End If

                ' Build a list of the field ids passed back from add/edit form to determine if anything has been deleted
                If sStoredFieldIds = "" Then
                    sStoredFieldIds = sStoredFieldIds & sFieldDef_FieldID
                Else
                    sStoredFieldIds = sStoredFieldIds & ", " & sFieldDef_FieldID
                End If
            Next

            ' When the list is empty (an empty but non-Nothing UserFields), no NOT IN clause is
            ' added, so every stored field of the type is selected and deleted.
            If sStoredFieldIds <> "" Then
                sStoredFieldIds = "AND Field_ID NOT IN (" & sStoredFieldIds & ") "
            End If

            sSql = "SELECT Field_ID FROM Exercise_Type_Field_Def " & _
                "WHERE Exercise_Type_ID = " & iExTypeID & " " & sStoredFieldIds

            db.ExecSQL(sSql, iCnt, ds)
            If iCnt > 0 Then
                ' delete value for field, then delete field definition
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    ' Values are deleted before their definition, so no value row is left pointing
                    ' at a removed Field_ID; the loop reuses iCnt, which is not read again.
                    sSql = "DELETE FROM Exercise_Type_Field_Value WHERE Field_ID = " & _
                        util.DsStrField(ds.Tables(0), i, "Field_ID", False, Nothing)
                    db.ExecSQL(sSql, iCnt, Nothing)
                    sSql = "DELETE FROM Exercise_Type_Field_Def WHERE Field_ID = " & _
                        util.DsStrField(ds.Tables(0), i, "Field_ID", False, Nothing)
                    db.ExecSQL(sSql, iCnt, Nothing)
                Next
            End If
            Return True

        Catch ex As Exception
            Throw New Exception("clsExercise_Types.UpdateExerciseType->" & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the user's types in one table, active ones only by default, ordered by name unless
    ''' bSortByExTypeID asks for id order.
    ''' </summary>
    Public Function GetExerciseTypes(Optional bOnlyGetActive As Boolean = True, Optional bSortByExTypeID As Boolean = False) As DataSet
        Try
            Dim ds As DataSet = New DataSet
            Dim sSql As String
            Dim iCnt As Integer
            Dim sActive As String = ""
            Dim sOrderby As String = ""

            If bOnlyGetActive Then
                sActive = "AND Is_Active = " & util.BoolValue(True) & " "
            End If

            If bSortByExTypeID Then
                sOrderby = "ORDER BY Exercise_Type_ID"
            Else
                sOrderby = "ORDER BY Exercise_Type"
            End If

            sSql = "SELECT Exercise_Type_ID, Exercise_Type, Is_Active, Calendar_Color, User_ID FROM Exercise_Types " & _
                "WHERE User_ID = " & iUserID & " " & sActive & sOrderby
            db.ExecSQL(sSql, iCnt, ds)

            Return ds
        Catch ex As Exception
            Throw New Exception("clsExercise_Types.GetExerciseTypes->" & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Same as GetExerciseTypes but joined to Exercise_Type_Setup, keeping only types whose setup
    ''' flag chosen by WithWhat is true; Courses is the default filter.
    ''' </summary>
    Public Function GetExerciseTypesWithInclude(Optional bOnlyGetActive As Boolean = True, Optional bSortByExTypeID As Boolean = False, Optional WithWhat As ExTypeWithWhat = ExTypeWithWhat.Courses) As DataSet
        Try

            Dim ds As DataSet = New DataSet
            Dim sSql As String
            Dim iCnt As Integer
            Dim sActive As String = ""
            Dim sOrderby As String = ""
            Dim sWithWhat As String = ""

            If bOnlyGetActive Then
                sActive = "AND Is_Active = " & util.BoolValue(True) & " "
            End If

            If bSortByExTypeID Then
                sOrderby = "ORDER BY Exercise_Type_ID"
            Else
                sOrderby = "ORDER BY Exercise_Type"
            End If

            ' Each enum member adds exactly one flag condition to the WHERE clause.
            Select Case WithWhat
                Case ExTypeWithWhat.Courses
                    sWithWhat = "AND Inc_Courses = " & util.BoolValue(True) & " "
                Case ExTypeWithWhat.Equipment
                    sWithWhat = "AND Inc_Equipment = " & util.BoolValue(True) & " "
                Case ExTypeWithWhat.WorkoutType
                    sWithWhat = "AND Inc_Workout_Types = " & util.BoolValue(True) & " "
            End Select

            sSql = "SELECT extype.Exercise_Type_ID, Exercise_Type, Is_Active, Calendar_Color, User_ID FROM " & _
                "Exercise_Types extype, Exercise_Type_Setup setup WHERE User_ID = " & iUserID & " AND extype.Exercise_Type_ID = " & _
                "setup.Exercise_Type_ID " & sActive & sWithWhat & sOrderby

            db.ExecSQL(sSql, iCnt, ds)

            Return ds
        Catch ex As Exception
            Throw New Exception("clsExercise_Types.GetExerciseTypesWithInclude->" & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Loads the type named by iExTypeID into the fields; when the main or setup query finds no
    ''' row, the matching fields keep their previous values, but aUserFields is always replaced, by
    ''' an empty list if no definitions exist.
    ''' </summary>
    Public Sub GetExerciseType()
        Try
            Dim ds As DataSet = New DataSet
            Dim iCnt, i As Integer
            Dim sSql As String
            Dim oField_Def As Field_Def

            sSql = "SELECT Exercise_Type, Is_Active, Calendar_Color, User_ID FROM Exercise_Types " & _
                "WHERE Exercise_Type_ID = " & iExTypeID
            db.ExecSQL(sSql, iCnt, ds)

            If iCnt > 0 Then
                ' Load class variables
                sExType = util.DsStrField(ds.Tables(0), 0, "Exercise_Type", False, Nothing)
                ' The stored flag is read as text and passed with the database's true and false
                ' forms from util.BoolValue to util.BoolToString, and CBool converts the result;
                ' every flag below is read the same way.
                bIsActive = CBool(util.BoolToString(util.DsStrField(ds.Tables(0), 0, "Is_Active", False, Nothing), CStr(util.BoolValue(True)), CStr(util.BoolValue(False))))
                ' A missing colour reads as 0, and Color.FromArgb(0) has alpha 0, so it is fully
                ' transparent.
                cCalendarColor = SetColorValue(util.DsIntField(ds.Tables(0), 0, "Calendar_Color", 0))
                iUserID = util.DsIntField(ds.Tables(0), 0, "User_ID", 0)
            End If

            sSql = "SELECT Inc_Equipment, Inc_Workout_Types, Inc_Courses, Inc_Distance, Calculate_Pace FROM Exercise_Type_Setup " & _
                "WHERE Exercise_Type_ID = " & iExTypeID
            db.ExecSQL(sSql, iCnt, ds)

            If iCnt > 0 Then
                bIncEquipment = CBool(util.BoolToString(util.DsStrField(ds.Tables(0), 0, "Inc_Equipment", False, Nothing), CStr(util.BoolValue(True)), CStr(util.BoolValue(False))))
                bIncWorkoutTypes = CBool(util.BoolToString(util.DsStrField(ds.Tables(0), 0, "Inc_Workout_Types", False, Nothing), CStr(util.BoolValue(True)), CStr(util.BoolValue(False))))
                bIncCourses = CBool(util.BoolToString(util.DsStrField(ds.Tables(0), 0, "Inc_Courses", False, Nothing), CStr(util.BoolValue(True)), CStr(util.BoolValue(False))))
                bIncDistance = CBool(util.BoolToString(util.DsStrField(ds.Tables(0), 0, "Inc_Distance", False, Nothing), CStr(util.BoolValue(True)), CStr(util.BoolValue(False))))
                bCalcPace = CBool(util.BoolToString(util.DsStrField(ds.Tables(0), 0, "Calculate_Pace", False, Nothing), CStr(util.BoolValue(True)), CStr(util.BoolValue(False))))
            End If

            sSql = "SELECT Field_ID, Field_Name, Sort_Order, Is_Active FROM Exercise_Type_Field_Def " & _
                "WHERE Exercise_Type_ID = " & iExTypeID & " ORDER BY Sort_Order ASC"
            db.ExecSQL(sSql, iCnt, ds)
            ' A new list is made on every load, so fields from an earlier load never carry over;
            ' rows arrive in Sort_Order.
            aUserFields = New ArrayList

            For i = 0 To ds.Tables(0).Rows.Count - 1
                oField_Def = New Field_Def
                oField_Def.FieldID = util.DsIntField(ds.Tables(0), i, "Field_ID", 0)
                oField_Def.FieldName = util.DsStrField(ds.Tables(0), i, "Field_Name", False, Nothing)
                oField_Def.IsActive = CBool(util.BoolToString(util.DsStrField(ds.Tables(0), i, "Is_Active", False, Nothing), CStr(util.BoolValue(True)), CStr(util.BoolValue(False))))
                aUserFields.Add(oField_Def)
            Next

        Catch ex As Exception
            Throw New Exception("clsExercise_Types.GetExerciseType->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts Running (red, pace on) and Cycling (blue, pace off), both with every include flag
    ''' on, by overwriting this instance's fields before each InsertExerciseType call; User_ID must
    ''' be set first, and the current UserFields list is inserted for both types.
    ''' </summary>
    Public Function InsertDefaultExerciseTypes() As Integer
        Try
            sExType = sRunningExType
            cCalendarColor = Drawing.Color.Red
            bIncEquipment = True
            bIncWorkoutTypes = True
            bIncCourses = True
            bIncDistance = True
            bCalcPace = True

            InsertExerciseType()

            sExType = sCyclingExType
            cCalendarColor = Drawing.Color.Blue
            bIncEquipment = True
            bIncWorkoutTypes = True
            bIncCourses = True
            bIncDistance = True
            bCalcPace = False

            InsertExerciseType()

        Catch ex As Exception
            Throw New Exception("clsExercise_Types.InsertDefaultExerciseTypes->" & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Looks up the id of the type with the given name for the current user, converting the scalar
    ''' result with CInt.
    ''' </summary>
    Public Function GetExTypeID_ForName(ByVal sExTypeName As String) As Integer
        Try
            Dim sSql As String
            Dim sReturn As String = ""

            If iUserID = -1 Then
                Throw New Exception("Programming error-> User_ID not set in clsExercise_Types class")
            End If

            sSql = CStr("SELECT Exercise_Type_ID FROM Exercise_Types " & _
                "WHERE Exercise_Type = " & util.StrOrNull(sExTypeName, True, True) & " " & _
                "AND User_ID = " & util.NumberOrNull(iUserID))

            db.ExecScalarSQL(sSql, sReturn)

            Return CInt(sReturn)

        Catch ex As Exception
            Throw New Exception("clsExercise_Types.GetExTypeID_ForName->" & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the field name text that ExecScalarSQL places in sReturn, which starts as an empty
    ''' string.
    ''' </summary>
    Public Function GetUserFieldNameForID(ByVal iUserFieldID As Integer) As String
        Try
            Dim sSql As String
            Dim sReturn As String = ""

            sSql = "SELECT Field_Name FROM Exercise_Type_Field_Def " & _
                "WHERE Field_ID = " & util.NumberOrNull(iUserFieldID)
            db.ExecScalarSQL(sSql, sReturn)

            Return sReturn
        Catch ex As Exception
            Throw New Exception("clsExercise_Types.GetUserFieldNameForID->" & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Checks whether the user already has a type named sExType; any non-empty scalar result counts
    ''' as a match.
    ''' </summary>
    Public Function ExerciseTypeExists() As Boolean
        Try
            Dim sSql As String
            Dim sReturn As String = ""

            If iUserID > -1 Then
                sSql = "SELECT Exercise_Type FROM Exercise_Types WHERE Exercise_Type = '" & util.AddApostrophe(sExType) & "' " & _
                    "AND User_ID = " & iUserID
                db.ExecScalarSQL(sSql, sReturn)
            Else
                Throw New Exception("Programming Error! No User_ID passed in to the method.")
            End If

            If sReturn = "" Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            Throw New Exception("clsExercise_Types.ExerciseTypeExists->" & ex.Message, ex)
        End Try
    End Function


    Public Function GetColorValue() As Integer
        Try
            ' ToArgb packs alpha, red, green and blue into one Integer; Color.Red is &HFFFF0000,
            ' stored as -65536.
            Return cCalendarColor.ToArgb()
        Catch ex As Exception
            Throw New Exception("clsExercise_Types.GetColorValue->" & ex.Message, ex)
        End Try
    End Function

    Public Function SetColorValue(ByVal iColor As Integer) As Color
        Try
            ' Reverses GetColorValue: -65536 gives an opaque red equal to Color.Red by ToArgb, but
            ' not a named colour, so Equals against Color.Red is False.
            Return Color.FromArgb(iColor)
        Catch ex As Exception
            Throw New Exception("clsExercise_Types.SetColorValue->" & ex.Message, ex)
        End Try
    End Function


    Public Property Exercise_Type_ID() As Integer
        Get
            Return iExTypeID
        End Get
        Set(value As Integer)
            iExTypeID = value
        End Set
    End Property

    Public Property Exercise_Type() As String
        Get
            Return sExType
        End Get
        Set(value As String)
            sExType = value
        End Set
    End Property

    Public Property Is_Active() As Boolean
        Get
            Return bIsActive
        End Get
        Set(value As Boolean)
            bIsActive = value
        End Set
    End Property

    Public Property Calendar_Color() As Color
        Get
            Return cCalendarColor
        End Get
        Set(value As Color)
            cCalendarColor = value
        End Set
    End Property

    Public Property User_ID() As Integer
        Get
            Return iUserID
        End Get
        Set(value As Integer)
            iUserID = value
        End Set
    End Property

    Public Property Inc_Equipment() As Boolean
        Get
            Return bIncEquipment
        End Get
        Set(value As Boolean)
            bIncEquipment = value
        End Set
    End Property

    Public Property Inc_Workout_Types() As Boolean
        Get
            Return bIncWorkoutTypes
        End Get
        Set(value As Boolean)
            bIncWorkoutTypes = value
        End Set
    End Property

    Public Property Inc_Courses() As Boolean
        Get
            Return bIncCourses
        End Get
        Set(value As Boolean)
            bIncCourses = value
        End Set
    End Property

    Public Property Inc_Distance() As Boolean
        Get
            Return bIncDistance
        End Get
        Set(value As Boolean)
            bIncDistance = value
        End Set
    End Property

    Public Property Calculate_Pace() As Boolean
        Get
            Return bCalcPace
        End Get
        Set(value As Boolean)
            bCalcPace = value
        End Set
    End Property

    ''' <summary>
    ''' Returns and stores the list reference itself, so changes made by the caller to the list are
    ''' what UpdateExerciseType writes; setting Nothing skips field syncing.
    ''' </summary>
    Public Property UserFields() As ArrayList
        Get
            Return aUserFields
        End Get
        Set(value As ArrayList)
            aUserFields = value
        End Set
    End Property

    Public ReadOnly Property RunningExType() As String
        Get
            Return sRunningExType
        End Get
    End Property

    Public ReadOnly Property CyclingExType() As String
        Get
            Return sCyclingExType
        End Get
    End Property


End Class

''' <summary>
''' One custom field definition; in UpdateExerciseType a negative FieldID means the field still has
''' to be inserted.
''' </summary>
Public Class Field_Def
    Public FieldID As Integer
    Public FieldName As String
    Public IsActive As Boolean
End Class


Public Class Field_Value
    Public FieldID As Integer
    Public FieldName As String
    Public FieldValue As String
End Class
