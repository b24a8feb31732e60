' Manages the workout types that belong to one exercise type in the Workout_Types table, holding
' one row's values in private fields and building SQL through clsDataAccess and clsUtilityLib.
' Callers set Exercise_Type_ID before InsertWorkoutType, GetWorkoutTypes and WorkoutExists, and
' Workout_Type_ID before UpdateWorkoutType and GetWorkoutType. GetWorkoutType fills the same
' fields that UpdateWorkoutType writes back. UpdateWorkoutTypes saves a whole DataTable, such as
' one from GetWorkoutTypes, one row at a time. Sort_Order keeps the types of one exercise type in
' sequence, and every error is rewrapped with the class and method name.
Option Strict On
Option Explicit On 

Public Class clsWorkout_Types

    ''' <summary>
    ''' The ids are not preset here, so they start at 0, and WorkoutExists accepts a fresh object
    ''' unless Exercise_Type_ID is set to a negative value.
    ''' </summary>
    Private iWorkoutTypeID As Integer
    Private iExTypeID As Integer
    Private sWorkoutType As String
    Private bIsActive As Boolean
    Private iSortOrder As Integer
    Private db As clsDataAccess
    Private util As clsUtilityLib

    Public Sub New()

        Try

            db = New clsDataAccess
            util = New clsUtilityLib

        Catch ex As Exception

            Throw New Exception("clsWorkoutTypes.New->" & ex.Message, ex)

        End Try

    End Sub

    Public Function InsertWorkoutType() As Integer

        Try

            Dim iRows As Integer
            Dim sSQL As String
            Dim sTemp As String = ""
            Dim sTempSort As String

            'If this exercise type has no workout types yet, set the
            'sort order to 1, otherwise put the new type after the
            'existing ones
            sTempSort = ""
            ' Worked example: with three existing types under this exercise type, COUNT gives "3"
            ' and the new type gets Sort_Order 4. With none, the count is 0 and the new type gets
            ' 1.
            sSQL = "SELECT COUNT(*) FROM Workout_Types WHERE Exercise_Type_ID = " & iExTypeID
            db.ExecScalarSQL(sSQL, sTempSort)

            ' The empty branch covers ExecScalarSQL leaving the text unset, which also starts the
            ' order at 1.
            If sTempSort = "" Then
                iSortOrder = 1
            Else
                iSortOrder = CInt(CDbl(sTempSort) + 1)
            End If

            ' Is_Active is always written as BoolValue(True) here, whatever the Is_Active property
            ' holds. AddApostrophe is applied to the name before it goes inside quotes.
            sSQL = "INSERT INTO Workout_Types (Exercise_Type_ID, Workout_Type, Is_Active, Sort_Order) " & _
            "VALUES (" & iExTypeID & ", '" & util.AddApostrophe(sWorkoutType) & "', " & util.BoolValue(True) & _
            ", " & iSortOrder & ")"
            db.ExecSQL(sSQL, iRows)

            If iRows > 0 Then

                'Get the new Workout ID for the calling code
                sSQL = "SELECT MAX(Workout_Type_ID) FROM Workout_Types WHERE Exercise_Type_ID = " & iExTypeID
                ' The new ID is the highest Workout_Type_ID of this exercise type.
                db.ExecScalarSQL(sSQL, sTemp)

            End If

            ' An empty sTemp, when nothing was inserted, makes CInt throw, and the Catch rewraps
            ' that.
            Return CInt(sTemp)

        Catch ex As Exception

            Throw New Exception("clsWorkoutTypes.InsertWorkoutType->" & ex.Message, ex)

        End Try

    End Function

    Public Function UpdateWorkoutType() As Boolean

        Try

            Dim iRows As Integer

            Dim sSQL As String

            ' All three editable columns come from the fields, so fields that were neither loaded
            ' by GetWorkoutType nor set by the caller are written with their default values.
            sSQL = "UPDATE Workout_Types SET Workout_Type = '" & util.AddApostrophe(sWorkoutType) & _
            "', Is_Active = " & util.BoolValue(bIsActive) & ", Sort_Order = " & iSortOrder & _
            " WHERE Workout_Type_ID = " & iWorkoutTypeID
            db.ExecSQL(sSQL, iRows)

            ' True only when a row with this Workout_Type_ID exists to change.
            Return (iRows > 0)

        Catch ex As Exception

            Throw New Exception("clsWorkout_Types.UpdateWorkoutType->" & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Each row must have the Workout_Type_ID, Workout_Type, Sort_Order and Is_Active columns. One
    ''' UPDATE runs per row with no check on rows changed, and a Nothing table does nothing.
    ''' </summary>
    Public Sub UpdateWorkoutTypes(ByVal dtblWorkouts As DataTable)

        Try

            Dim iRow As Integer
            Dim iRows As Integer
            Dim sSQL As String

            iRows = 0

            'Loop through and update all records
            If Not dtblWorkouts Is Nothing Then

                For iRow = 0 To dtblWorkouts.Rows.Count - 1

                    ' Is_Active is read with DsIntField and its number goes straight into the SQL,
                    ' unlike UpdateWorkoutType, which goes through BoolValue.
                    sSQL = "UPDATE Workout_Types SET Workout_Type = '" & util.AddApostrophe(util.DsStrField _
                        (dtblWorkouts, iRow, "Workout_Type", False)) & "', Sort_Order = " & _
                         util.DsIntField(dtblWorkouts, iRow, "Sort_Order") & ", Is_Active = " & _
                         util.DsIntField(dtblWorkouts, iRow, "Is_Active") & " WHERE Workout_Type_ID = " & _
                             util.DsIntField(dtblWorkouts, iRow, "Workout_Type_ID")
                    db.ExecSQL(sSQL, iRows)

                Next

            End If

        Catch ex As Exception

            Throw New Exception("clsWorkout_Typs.UpdateWorkoutTypes->" & ex.Message, ex)

        End Try

    End Sub

    Public Function GetWorkoutTypes(Optional ByVal bOnlyGetActive As Boolean = True) As DataSet

        Try

            Dim iRows As Integer
            Dim sSQL As String
            Dim ds As DataSet
            Dim sActive As String

            sActive = ""
            ds = New DataSet
            ' bOnlyGetActive defaults to True, so inactive types come back only when the caller
            ' passes False. In both cases the rows are ordered by Sort_Order.
            If bOnlyGetActive Then
                sActive = "AND Is_Active = " & util.BoolValue(True) & " "
            End If
            sSQL = "SELECT Workout_Type_ID, Exercise_Type_ID, Workout_Type, Is_Active, Sort_Order FROM Workout_Types " & _
                "WHERE Exercise_Type_ID = " & iExTypeID & " " & sActive & "ORDER BY Sort_Order"
            db.ExecSQL(sSQL, iRows, ds)

            GetWorkoutTypes = ds

        Catch ex As Exception

            Throw New Exception("clsWorkout_Types.GetWorkoutTypes->" & ex.Message, ex)

        End Try

    End Function

    Public Sub GetWorkoutType()

        Try

            Dim iRows As Integer
            Dim ds As DataSet
            Dim sSQL As String

            ds = New DataSet
            sSQL = "SELECT Workout_Type_ID, Exercise_Type_ID, Workout_Type, Is_Active, Sort_Order FROM Workout_Types " & _
                "WHERE Workout_Type_ID = " & iWorkoutTypeID
            db.ExecSQL(sSQL, iRows, ds)

            ' When no row matches, the fields keep their earlier values.
            If iRows > 0 Then
                iExTypeID = util.DsIntField(ds.Tables(0), 0, "Exercise_Type_ID", -1)
                sWorkoutType = util.DsStrField(ds.Tables(0), 0, "Workout_Type", False)
                iSortOrder = util.DsIntField(ds.Tables(0), 0, "Sort_Order")
                ' The stored number becomes text, BoolToString maps it to the string "True" or
                ' "False", and CBool parses that string.
                bIsActive = CBool(util.BoolToString(CStr(util.DsIntField(ds.Tables(0), 0, "Is_Active", 0)), "True", "False"))
            End If

        Catch ex As Exception

            Throw New Exception("clsWorkout_Types.GetWorkoutType->" & ex.Message, ex)

        End Try

    End Sub

    Public Function WorkoutExists() As Boolean

        Try

            Dim sExists As String
            Dim sSQL As String

            sExists = ""

            ' The name is matched only within this exercise type, so the same name under another
            ' exercise type does not count as existing.
            If iExTypeID > -1 Then
                sSQL = "SELECT Workout_Type FROM Workout_Types WHERE Workout_Type = '" & util.AddApostrophe(sWorkoutType) & "' AND " & _
                "Exercise_Type_ID = " & iExTypeID
                db.ExecScalarSQL(sSQL, sExists)
            Else
                Throw New Exception("Programming Error! No Exercise_Type_ID passed in to this function.")
            End If

            ' True when ExecScalarSQL put any text into sExists, meaning a matching name was
            ' found.
            Return (sExists <> "")

        Catch ex As Exception

            Throw New Exception("clsWorkout_Types.WorkoutExists->" & ex.Message, ex)

        End Try

    End Function

    Public Property Workout_Type_ID() As Integer
        Get
            Return iWorkoutTypeID
        End Get
        Set(ByVal value As Integer)
            iWorkoutTypeID = value
        End Set
    End Property

    Public Property Exercise_Type_ID() As Integer
        Get
            Return iExTypeID
        End Get
        Set(ByVal value As Integer)
            iExTypeID = value
        End Set
    End Property

    Public Property Workout_Type() As String
        Get
            Return sWorkoutType
        End Get
        Set(ByVal value As String)
            sWorkoutType = value
        End Set
    End Property

    Public Property Sort_Order() As Integer
        Get
            Return iSortOrder
        End Get
        Set(ByVal value As Integer)
            iSortOrder = value
        End Set
    End Property

    Public Property Is_Active() As Boolean
        Get
            Return bIsActive
        End Get
        Set(ByVal value As Boolean)
            bIsActive = value
        End Set
    End Property

End Class
