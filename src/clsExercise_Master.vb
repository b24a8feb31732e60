''' <summary>
''' Stores one exercise entry across Exercise_Master, Exercise_Detail, Exercise_Type_Field_Value and
''' Race_Detail, and loads it back into private fields exposed through properties. Callers fill the
''' properties and call InsertExerciseRecord or UpdateExerciseRecord, or set Exercise_ID and call
''' GetExerciseRecord or DeleteExerciseRecord. Every per-table helper keys its SQL on the shared
''' iExerciseID field, so that field must hold the right ID before any of them runs. On insert the
''' master row supplies the new ID used by every child row; on read the detail row's race flag
''' decides whether race data is fetched. GetLastFive is a separate query over recent entries of the
''' current exercise type, and every method rewraps failures with its class and method name prefixed
''' to the message.
''' </summary>
Public Class clsExercise_Master

#Region "Construction"

    ''' <summary>
    ''' Sets each ID, distance and participant count to -1, the same default the Get helpers pass
    ''' when reading empty columns, so -1 means the value is not set. The exercise type ID, the
    ''' strings and the user field list keep their language defaults, so UserFieldValues must be
    ''' assigned before an insert or update loops over it.
    ''' </summary>
    Public Sub New()

        Try

            db = New clsDataAccess
            util = New clsUtilityLib
            dtExDate = Today    'Must have a value set for date.
            iExerciseID = -1
            fMiles = -1
            fKilometers = -1
            iCourseID = -1
            iEquipmentID = -1
            iWorkoutTypeID = -1
            bIsRace = False
            iNumParticipants = -1

        Catch ex As Exception

            ' Each catch in the class keeps the original exception as InnerException and prefixes
            ' its own label, so nested failures read outermost first. For example, a failure
            ' inside InsertExDetailRec reaches the caller as
            ' "clsExercise_Master.InsertExerciseRecord->clsExercise_Master.InsertExDetailRec->"
            ' followed by the original text.
            Throw New System.Exception("clsExercise_Master.New->" & ex.Message, ex)

        End Try

    End Sub

#End Region

#Region "Insert"

    ''' <summary>
    ''' Writes a new exercise and returns its new Exercise_ID. The master insert must run first
    ''' because InsertExMasterRec is what sets iExerciseID, and the detail, field value and race
    ''' inserts all write that value as their link. A failure at any step stops the sequence, and
    ''' rows already written are not removed by this method.
    ''' </summary>
    Public Function InsertExerciseRecord() As Integer

        Dim aField_Value As Field_Value
        Dim ex As Exception

        Try

            aField_Value = New Field_Value

            'INSERTS
            'Insert Exercise_Master Record
            InsertExMasterRec()

            'Insert Exercise_Detail record
            InsertExDetailRec()

            'Insert each record in Exercise_Type_Field_Value
            For Each aField_Value In aUserFieldValues
                ' Writes one row per list entry. An empty list writes none, and a FieldID that
                ' appears twice gets two rows.
                InsertExTypeFieldValue(aField_Value.FieldID, aField_Value.FieldValue)
            Next

            'If race, save race detail.
            If bIsRace = True Then InsertRaceDetailRec()

            ' This is the key read back by InsertExMasterRec; keeping it in the object lets later
            ' update or delete calls on the same instance target the new record.
            Return iExerciseID

        Catch ex

            Throw New System.Exception("clsExercise_Master.InsertExerciseRecord->" & ex.Message, ex)

        End Try

    End Function


    ''' <summary>
    ''' Inserts the master row, then recovers its key by taking the highest Exercise_ID for the same
    ''' Exercise_Type_ID. That relies on a new row getting a larger ID than every earlier row of its
    ''' type.
    ''' </summary>
    Private Sub InsertExMasterRec()

        Dim sNewExerciseID As String
        Dim iNumRecs As Integer
        Dim sSelect As String
        Dim ex As Exception

        Try

            sNewExerciseID = ""

            ' The type ID and formatted date are always written. Time, day and comment go through
            ' util.StrOrNull, and the minutes value is placed between single quotes.
            sSelect = "INSERT INTO Exercise_Master " & _
                      "(Exercise_Type_ID, " & _
                      "Exercise_Date, " & _
                      "Exercise_Time, " & _
                      "Exercise_Minutes, " & _
                      "Exercise_Day, " & _
                      "Comment) " & _
                      "VALUES (" & _
                      iExTypeID & ", " & _
                      "'" & util.FormatDate(dtExDate) & "', " & _
                      util.StrOrNull(sExTime, True, True) & ", " & _
                      "'" & fExMinutes & "', " & _
                      util.StrOrNull(sExDay, True, True) & ", " & _
                      util.StrOrNull(sComment, True, True) & _
                      ")"
            db.ExecSQL(sSelect, iNumRecs)

            'Get Primary Key
            sSelect = "SELECT MAX(Exercise_ID) FROM Exercise_Master WHERE Exercise_Type_ID = " & iExTypeID
            ' The scalar result comes back as text in sNewExerciseID.
            db.ExecScalarSQL(sSelect, sNewExerciseID)
            ' This is an implicit String-to-Integer conversion. Non-numeric text makes it throw,
            ' and the catch below rewraps that error.
            iExerciseID = sNewExerciseID

        Catch ex

            Throw New System.Exception("clsExercise_Master.InsertExerciseRecord->" & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Writes the single Exercise_Detail row for iExerciseID, so InsertExMasterRec must already
    ''' have set that field. IDs and distances pass through util.NumberOrNull and the race flag
    ''' through util.BoolValue, so if the caller set nothing, the constructor's -1 values reach
    ''' those helpers as they are.
    ''' </summary>
    Private Sub InsertExDetailRec()

        Dim iNumRecs As Integer
        Dim sInsert As String
        Dim ex As Exception

        Try

            sInsert = "INSERT INTO Exercise_Detail " & _
                      "(Exercise_ID, " & _
                      "Course_ID, " & _
                      "Miles, " & _
                      "Kilometers, " & _
                      "Equipment_ID, " & _
                      "Workout_Type_ID, " & _
                      "Is_Race) " & _
                      "VALUES (" & _
                      iExerciseID & ", " & _
                      util.NumberOrNull(iCourseID) & ", " & _
                      util.NumberOrNull(fMiles) & ", " & _
                      util.NumberOrNull(fKilometers) & ", " & _
                      util.NumberOrNull(iEquipmentID) & ", " & _
                      util.NumberOrNull(iWorkoutTypeID) & ", " & _
                      util.BoolValue(bIsRace) & _
                      ")"
            db.ExecSQL(sInsert, iNumRecs)

        Catch ex

            Throw New System.Exception("clsExercise_Master.InsertExDetailRec->" & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Adds one custom field row linking iExerciseID to iFieldID. The insert path calls it once per
    ''' list entry, and the update path calls it only for fields that have no row yet.
    ''' </summary>
    Private Sub InsertExTypeFieldValue(ByVal iFieldID As Integer, _
                                       ByVal sFieldValue As String)

        Dim iNumRecs As Integer
        Dim sInsert As String
        Dim ex As Exception

        Try

            sInsert = "INSERT INTO Exercise_Type_Field_Value " & _
                      "(Exercise_ID, " & _
                      "Field_ID, " & _
                      "Field_Value) " & _
                      "VALUES (" & _
                      iExerciseID & ", " & _
                      iFieldID & ", " & _
                      util.StrOrNull(sFieldValue, True, True) & _
                      ")"

            db.ExecSQL(sInsert, iNumRecs)

        Catch ex

            Throw New System.Exception("clsExercise_Master.InsertExTypeFieldValue->" & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Writes the race row for iExerciseID. Callers run it only when bIsRace is True; on update,
    ''' they run it only if the stored flag was False before the update began.
    ''' </summary>
    Private Sub InsertRaceDetailRec()

        Dim iNumRecs As Integer
        Dim sInsert As String
        Dim ex As Exception

        Try

            sInsert = "INSERT INTO Race_Detail " & _
                      "(Exercise_ID, " & _
                      "Race_City, " & _
                      "Race_State, " & _
                      "Race_Country, " & _
                      "Num_Participants, " & _
                      "Age_Group, " & _
                      "Age_Group_Place, " & _
                      "Overall_Place) " & _
                      "VALUES (" & _
                      iExerciseID & ", " & _
                      util.StrOrNull(sRaceCity, True, True) & ", " & _
                      util.StrOrNull(sRaceState, True, True) & ", " & _
                      util.StrOrNull(sRaceCountry, True, True) & ", " & _
                      util.NumberOrNull(iNumParticipants) & ", " & _
                      util.StrOrNull(sAgeGroup, True, True) & ", " & _
                      util.StrOrNull(sAgeGroupPlace, True, True) & ", " & _
                      util.StrOrNull(sOverallPlace, True, True) & _
                      ")"

            db.ExecSQL(sInsert, iNumRecs)

        Catch ex

            Throw New System.Exception("clsExercise_Master.InsertRaceDetailRec->" & ex.Message, ex)

        End Try

    End Sub

#End Region


#Region "Update"

    ''' <summary>
    ''' Rewrites an existing exercise identified by iExerciseID. Master and detail rows are updated
    ''' in place, each listed custom field is updated or inserted, and the race row is inserted or
    ''' updated according to what the database held before this call. Fields stored in the database
    ''' but missing from UserFieldValues stay as they are. When bIsRace is False, an existing
    ''' Race_Detail row is neither changed nor removed.
    ''' </summary>
    Public Sub UpdateExerciseRecord()

        Dim bRaceInDb As Boolean
        Dim aField_Value As Field_Value
        Dim ex As Exception

        Try

            aField_Value = New Field_Value

            'Determine if currently race in database (before update).
            bRaceInDb = ExerciseIsRace()

            'UPDATES
            'Update Exercise_Master record
            UpdateExMasterRec()

            'Update Exercise_Detail record
            UpdateExDetailRec()

            'Update each record in Exercise_Type_Field_Value.
            For Each aField_Value In aUserFieldValues

                'Determine if record exists for this field and exercise.  If so, update.  If not, insert.
                If FieldExistsForExercise(aField_Value.FieldID) Then
                    ' Each field costs one existence query plus one write, so a list of n fields
                    ' makes 2n round trips.
                    UpdateExTypeFieldValue(aField_Value.FieldID, aField_Value.FieldValue)
                Else
                    InsertExTypeFieldValue(aField_Value.FieldID, aField_Value.FieldValue)
                End If

            Next

            'If race, save race detail.
            If bIsRace = True Then
                ' Old True and new True updates the race row. Old False and new True inserts it,
                ' using the city, state and places currently held in the properties.
                If bRaceInDb = True Then
                    UpdateRaceDetailRec()
                Else
                    InsertRaceDetailRec()
                End If
            End If

        Catch ex

            Throw New System.Exception("clsExercise_Master.UpdateExerciseRecord->" & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Overwrites every master column for iExerciseID from the current fields. Properties must
    ''' therefore be fully filled, typically by GetExerciseRecord, before updating, or stored values
    ''' are replaced by whatever the fields hold.
    ''' </summary>
    Private Sub UpdateExMasterRec()

        Dim iNumRecs As Integer
        Dim sUpdate As String
        Dim ex As Exception

        Try

            sUpdate = "UPDATE Exercise_Master SET " & _
                      "Exercise_Type_ID = " & iExTypeID & ", " & _
                      "Exercise_Date = '" & util.FormatDate(dtExDate) & "', " & _
                      "Exercise_Time = " & util.StrOrNull(sExTime, True, True) & ", " & _
                      "Exercise_Minutes = " & util.NumberOrNull(fExMinutes) & ", " & _
                      "Exercise_Day = " & util.StrOrNull(sExDay, True, True) & ", " & _
                      "Comment = " & util.StrOrNull(sComment, True, True) & " " & _
                      "WHERE Exercise_ID = " & iExerciseID
            db.ExecSQL(sUpdate, iNumRecs)

        Catch ex

            Throw New System.Exception("clsExercise_Master.UpdateExMasterRec->" & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Follows the same full-overwrite rule as UpdateExMasterRec. It also writes Is_Race, which is
    ''' why UpdateExerciseRecord reads the old flag first.
    ''' </summary>
    Private Sub UpdateExDetailRec()

        Dim iNumRecs As Integer
        Dim sUpdate As String
        Dim ex As Exception

        Try

            sUpdate = "UPDATE Exercise_Detail SET " & _
                      "Course_ID = " & util.NumberOrNull(iCourseID) & ", " & _
                      "Miles = " & util.NumberOrNull(fMiles) & ", " & _
                      "Kilometers = " & util.NumberOrNull(fKilometers) & ", " & _
                      "Equipment_ID = " & util.NumberOrNull(iEquipmentID) & ", " & _
                      "Workout_Type_ID = " & util.NumberOrNull(iWorkoutTypeID) & ", " & _
                      "Is_Race = " & util.BoolValue(bIsRace) & " " & _
                      "WHERE Exercise_ID = " & iExerciseID
            db.ExecSQL(sUpdate, iNumRecs)

        Catch ex

            Throw New System.Exception("clsExercise_Master.UpdateExDetailRec->" & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Changes the value of an existing custom field row matched on both field and exercise.
    ''' FieldExistsForExercise has already confirmed that such a row exists.
    ''' </summary>
    Private Sub UpdateExTypeFieldValue(ByVal iFieldID As Integer, _
                                       ByVal sFieldValue As String)

        Dim iNumRecs As Integer
        Dim sUpdate As String
        Dim ex As Exception

        Try

            sUpdate = "UPDATE Exercise_Type_Field_Value SET " & _
                      "Field_Value = " & util.StrOrNull(sFieldValue, True, True) & " " & _
                      "WHERE Field_ID = " & iFieldID & " " & _
                      "AND Exercise_ID = " & iExerciseID

            db.ExecSQL(sUpdate, iNumRecs)

        Catch ex

            Throw New System.Exception("clsExercise_Master.UpdateExTypeFieldValue->" & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Overwrites the whole race row for iExerciseID. It is reached only when ExerciseIsRace
    ''' reported True before the detail update.
    ''' </summary>
    Private Sub UpdateRaceDetailRec()

        Dim iNumRecs As Integer
        Dim sUpdate As String
        Dim ex As Exception

        Try

            sUpdate = "UPDATE Race_Detail SET " & _
                      "Race_City = " & util.StrOrNull(sRaceCity, True, True) & ", " & _
                      "Race_State = " & util.StrOrNull(sRaceState, True, True) & ", " & _
                      "Race_Country = " & util.StrOrNull(sRaceCountry, True, True) & ", " & _
                      "Num_Participants = " & util.NumberOrNull(iNumParticipants) & ", " & _
                      "Age_Group = " & util.StrOrNull(sAgeGroup, True, True) & ", " & _
                      "Age_Group_Place = " & util.StrOrNull(sAgeGroupPlace, True, True) & ", " & _
                      "Overall_Place = " & util.StrOrNull(sOverallPlace, True, True) & " " & _
                      "WHERE Exercise_ID = " & iExerciseID
            db.ExecSQL(sUpdate, iNumRecs)

        Catch ex

            Throw New System.Exception("clsExercise_Master.UpdateRaceDetailRec->" & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Reads the stored Is_Race flag for iExerciseID as text. The value util.BoolToString produces
    ''' from it is converted implicitly to the Boolean return type.
    ''' </summary>
    Private Function ExerciseIsRace() As Boolean

        Dim ex As Exception

        Try

            Dim sReturn As String = ""
            Dim sSelect As String

            sSelect = "SELECT Is_Race FROM Exercise_Detail WHERE Exercise_ID = " & iExerciseID
            db.ExecScalarSQL(sSelect, sReturn)

            Return util.BoolToString(sReturn, "True", "False")

        Catch ex

            Throw New System.Exception("clsExercise_Master.ExerciseIsRace->" & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Reports whether a custom field row already exists. sReturn starts empty and any non-empty
    ''' scalar counts as found, so field 7 with a row returns True (scalar "7") and without one
    ''' returns False.
    ''' </summary>
    Private Function FieldExistsForExercise(ByVal iFieldID As Integer) As Boolean

        Dim ex As Exception

        Try

            Dim sReturn As String = ""

            Dim sSelect As String = "SELECT Field_ID FROM Exercise_Type_Field_Value " & _
                                    "WHERE Exercise_ID = " & iExerciseID & " " & _
                                    "AND Field_ID = " & iFieldID
            db.ExecScalarSQL(sSelect, sReturn)

            'If record was found...
            If sReturn <> "" Then
                Return True
            Else
                Return False
            End If

        Catch ex

            Throw New System.Exception("clsExercise_Master.FieldExistsForExercise->" & ex.Message, ex)

        End Try

    End Function

#End Region

#Region "Delete"

    ''' <summary>
    ''' Child tables are cleared before Exercise_Master so that no step leaves a child row whose
    ''' Exercise_ID has no master row. A table with nothing for this ID, such as Race_Detail for a
    ''' non-race, simply affects zero rows.
    ''' </summary>
    Public Sub DeleteExerciseRecord()   'Deletes records in all four tables.

        Dim iNumRecs As Integer
        Dim sDelete As String
        Dim ex As Exception

        Try

            'Exercise_Type_Field_Value
            sDelete = "DELETE FROM Exercise_Type_Field_Value " & _
                      "WHERE Exercise_ID = " & iExerciseID
            db.ExecSQL(sDelete, iNumRecs)

            'Race_Detail
            sDelete = "DELETE FROM Race_Detail " & _
                      "WHERE Exercise_ID = " & iExerciseID
            db.ExecSQL(sDelete, iNumRecs)

            'Exercise_Detail
            sDelete = "DELETE FROM Exercise_Detail " & _
                      "WHERE Exercise_ID = " & iExerciseID
            db.ExecSQL(sDelete, iNumRecs)

            'Exercise_Master
            sDelete = "DELETE FROM Exercise_Master " & _
                      "WHERE Exercise_ID = " & iExerciseID
            db.ExecSQL(sDelete, iNumRecs)

        Catch ex

            Throw New System.Exception("clsExercise_Master.DeleteExerciseRecord->" & ex.Message, ex)

        End Try

    End Sub

#End Region

#Region "Select"

    ''' <summary>
    ''' Loads the exercise whose ID was set through Exercise_ID. GetExDetailRec must run before the
    ''' race check because it sets bIsRace from the database; until then bIsRace holds the
    ''' constructor's False or an earlier record's value.
    ''' </summary>
    Public Sub GetExerciseRecord()

        Dim ex As Exception

        Try

            'GetExMasterRec gets data from the Exercise_Master table and fills properties.
            GetExMasterRec()

            'GetExDetailRec gets data from the Exercise_Detail table and fills properties.
            GetExDetailRec()

            'GetRaceDetailRec gets data from the Race_Detail table and fills properties.
            'Only gets data if Exercise_Detail record identifies a race.
            If bIsRace = True Then GetRaceDetailRec()

            'GetExTypeFieldValues gets user-defined custom fields from the Exercise_Type_Field_Value and Exercise_Type_Field_Def tables and fills properties.
            GetExTypeFieldValues()

        Catch ex

            Throw New System.Exception("clsExercise_Master.GetExerciseRecord->" & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Fills the master fields from the first returned row. If no row matches iExerciseID, the
    ''' fields keep their previous values rather than being reset.
    ''' </summary>
    Private Sub GetExMasterRec()

        Dim dsExMaster As DataSet
        Dim iNumRecs As Integer
        Dim sSelect As String
        Dim ex As Exception

        Try

            dsExMaster = New DataSet

            sSelect = "SELECT Exercise_Type_ID, " & _
                      "Exercise_Date, " & _
                      "Exercise_Time, " & _
                      "Exercise_Minutes, " & _
                      "Exercise_Day, " & _
                      "Comment " & _
                      "FROM Exercise_Master " & _
                      "WHERE Exercise_ID = " & iExerciseID
            db.ExecSQL(sSelect, iNumRecs, dsExMaster)

            If dsExMaster.Tables(0).Rows.Count > 0 Then
                'Fill object from values in dataset.
                iExTypeID = util.DsIntField(dsExMaster.Tables(0), 0, "Exercise_Type_ID")
                ' The date text is wrapped in # delimiters and converted implicitly to Date on
                ' assignment.
                dtExDate = "#" & util.DsStrField(dsExMaster.Tables(0), 0, "Exercise_Date", False) & "#"
                sExTime = util.DsStrField(dsExMaster.Tables(0), 0, "Exercise_Time", False)
                ' These master reads pass no default argument, unlike the detail and race reads,
                ' which pass -1.
                fExMinutes = util.DsFltField(dsExMaster.Tables(0), 0, "Exercise_Minutes")
                sExDay = util.DsStrField(dsExMaster.Tables(0), 0, "Exercise_Day", False)
                sComment = util.DsStrField(dsExMaster.Tables(0), 0, "Comment", False)
            End If

        Catch ex

            Throw New System.Exception("clsExercise_Master.GetExMasterRec->" & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Fills the course, distances, equipment, workout type and race flag. The -1 defaults passed
    ''' to the readers match the constructor's starting values, so an empty column reads back as -1.
    ''' </summary>
    Private Sub GetExDetailRec()

        Dim dsExDetail As DataSet
        Dim iNumRecs As Integer
        Dim sSelect As String
        Dim ex As Exception

        Try

            dsExDetail = New DataSet

            sSelect = "SELECT Course_ID, " & _
                      "Miles, " & _
                      "Kilometers, " & _
                      "Equipment_ID, " & _
                      "Workout_Type_ID, " & _
                      "Is_Race " & _
                      "FROM Exercise_Detail " & _
                      "WHERE Exercise_ID = " & iExerciseID
            db.ExecSQL(sSelect, iNumRecs, dsExDetail)

            'Fill object with values from dataset.
            If dsExDetail.Tables(0).Rows.Count > 0 Then
                iCourseID = util.DsIntField(dsExDetail.Tables(0), 0, "Course_ID", -1)
                fMiles = util.DsFltField(dsExDetail.Tables(0), 0, "Miles", -1)
                fKilometers = util.DsFltField(dsExDetail.Tables(0), 0, "Kilometers", -1)
                iEquipmentID = util.DsIntField(dsExDetail.Tables(0), 0, "Equipment_ID", -1)
                iWorkoutTypeID = util.DsIntField(dsExDetail.Tables(0), 0, "Workout_Type_ID", -1)
                ' Is_Race is read as an integer and passed through util.BoolToString, and the
                ' result is converted implicitly to the Boolean field that GetExerciseRecord
                ' checks next.
                bIsRace = util.BoolToString(util.DsIntField(dsExDetail.Tables(0), 0, "Is_Race"), "True", "False")
            End If

        Catch ex

            Throw New System.Exception("clsExercise_Master.GetExDetailRec->" & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Loads the race fields and is called only when bIsRace is True. For a non-race, the race
    ''' fields keep whatever they held before.
    ''' </summary>
    Private Sub GetRaceDetailRec()

        Dim dsRaceDetail As DataSet
        Dim iNumRecs As Integer
        Dim sSelect As String
        Dim ex As Exception

        Try

            dsRaceDetail = New DataSet

            sSelect = "SELECT Race_City, " & _
                      "Race_State, " & _
                      "Race_Country, " & _
                      "Num_Participants, " & _
                      "Age_Group, " & _
                      "Age_Group_Place, " & _
                      "Overall_Place " & _
                      "FROM Race_Detail " & _
                      "WHERE Exercise_ID = " & iExerciseID
            db.ExecSQL(sSelect, iNumRecs, dsRaceDetail)

            'Fill object with values from dataset.
            If dsRaceDetail.Tables(0).Rows.Count > 0 Then
                sRaceCity = util.DsStrField(dsRaceDetail.Tables(0), 0, "Race_City", False)
                sRaceState = util.DsStrField(dsRaceDetail.Tables(0), 0, "Race_State", False)
                sRaceCountry = util.DsStrField(dsRaceDetail.Tables(0), 0, "Race_Country", False)
                iNumParticipants = util.DsIntField(dsRaceDetail.Tables(0), 0, "Num_Participants", -1)
                sAgeGroup = util.DsStrField(dsRaceDetail.Tables(0), 0, "Age_Group", False)
                sAgeGroupPlace = util.DsStrField(dsRaceDetail.Tables(0), 0, "Age_Group_Place", False)
                sOverallPlace = util.DsStrField(dsRaceDetail.Tables(0), 0, "Overall_Place", False)
            End If

        Catch ex

            Throw New System.Exception("clsExercise_Master.GetRaceDetailRec->" & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds UserFieldValues from the database, replacing any list the caller had set; with no
    ''' matching rows the result is an empty list. The inner join with Exercise_Type_Field_Def
    ''' supplies each field's name and Sort_Order, so a value row without a definition row is left
    ''' out.
    ''' </summary>
    Public Sub GetExTypeFieldValues()

        Dim dsExTypeFldVals As DataSet    'Keep records from this table
        Dim aUserField_Value As Field_Value 'Field_Value object to store one row.
        Dim i As Integer, iNumRecs As Integer
        Dim sSelect As String
        Dim ex As Exception

        Try

            dsExTypeFldVals = New DataSet

            'Initialize arraylist.
            aUserFieldValues = New ArrayList

            sSelect = "SELECT val.Field_ID, " & _
                      "val.Field_Value, " & _
                      "def.Field_Name " & _
                      "FROM Exercise_Type_Field_Value val, " & _
                      "Exercise_Type_Field_Def def " & _
                      "WHERE val.Exercise_ID = " & iExerciseID & " " & _
                      "AND val.Field_ID = def.Field_ID " & _
                      "ORDER BY def.Sort_Order"
            db.ExecSQL(sSelect, iNumRecs, dsExTypeFldVals)

            'Add records to the ArrayList.
            If dsExTypeFldVals.Tables(0).Rows.Count > 0 Then
                For i = 0 To dsExTypeFldVals.Tables(0).Rows.Count - 1

                    'Instantiate new object for every pass of loop.
                    aUserField_Value = New Field_Value

                    'Fill object from values in dataset.
                    aUserField_Value.FieldID = util.DsIntField(dsExTypeFldVals.Tables(0), i, "Field_ID", -1)
                    ' The list stores references, so reusing one Field_Value for every row would
                    ' leave all entries showing the last row's values.
                    aUserField_Value.FieldValue = util.DsStrField(dsExTypeFldVals.Tables(0), i, "Field_Value", False)
                    aUserField_Value.FieldName = util.DsStrField(dsExTypeFldVals.Tables(0), i, "Field_Name", False)

                    'Add object to ArrayList.
                    aUserFieldValues.Add(aUserField_Value)

                Next
            End If

        Catch ex

            Throw New System.Exception("clsExercise_Master.GetExTypeFieldValues->" & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Returns up to five of the most recent exercises of the current iExTypeID dated on or before
    ''' dtLessThan, newest first. The course filter applies only when iCourseID is above -1. This
    ''' parameter hides the iCourseID field inside the method, so the record's own course is used
    ''' only if the caller passes it. bIncCourse joins Courses to supply real course names.
    ''' </summary>
    Public Function GetLastFive(ByVal dtLessThan As Date, Optional ByVal iCourseID As Integer = -1, Optional ByVal bIncCourse As Boolean = False) As DataSet

        Dim dsLssThan As DataSet
        Dim drInsertLessThan As DataRow
        Dim dsLastFive As DataSet
        Dim i As Integer, iNumRecs As Integer
        Dim iCnt As Integer
        Dim iNumRecsToReturn As Integer
        Dim sSelect As String, sCrsClause As String, sJoin As String, sCrsName As String, sEnd As String
        Dim ex As Exception

        Try

            dsLssThan = New DataSet

            sCrsClause = ""
            sEnd = " "
            sJoin = ""
            sCrsName = " "

            'Create dataset with columns.
            dsLastFive = New DataSet
            iCnt = 0
            ' Caps the rows copied below; the query itself returns every match.
            iNumRecsToReturn = 5

            'If including course, set string value.
            If bIncCourse = True Then
                sCrsName = ", Course_Name "
                sEnd = ", Courses "
                sJoin = "AND detail.Course_ID = Courses.Course_ID "
            Else
                ' A constant empty Course_Name keeps the column present when Courses is not
                ' joined, because the copy loop always reads Course_Name.
                sCrsName = ", '' AS Course_Name "
            End If

            'If course use, adds that to select.
            If iCourseID > -1 Then sCrsClause = "AND detail.Course_ID = " & iCourseID & " "

            'Get SELECT.
            'Changed the date select to use the function to format date.
            sSelect = "SELECT " & util.FormatDateInQuery("Exercise_Date", False) & " AS Exercise_Date_Text, " & _
                      "Exercise_Date, Exercise_Time, Miles, Kilometers" & sCrsName & _
                      "FROM Exercise_Master master, Exercise_Detail detail" & sEnd & _
                      "WHERE master.Exercise_Type_ID = " & iExTypeID & " " & _
                      "AND master.Exercise_ID = detail.Exercise_ID " & _
                      "AND Exercise_Date <= " & util.DateForWhere(dtLessThan) & " " & _
                      sCrsClause & sJoin & _
                      "ORDER BY Exercise_Date DESC"
            ' Example: with iExTypeID 2, bIncCourse False and iCourseID 3, the query reads
            ' "...Kilometers, '' AS Course_Name FROM Exercise_Master master, Exercise_Detail
            ' detail WHERE master.Exercise_Type_ID = 2 AND master.Exercise_ID = detail.Exercise_ID
            ' AND Exercise_Date <= " followed by the date text, then "AND detail.Course_ID = 3
            ' ORDER BY Exercise_Date DESC".
            db.ExecSQL(sSelect, iNumRecs, dsLssThan)

            ' Copy then Clear keeps the table and all its columns, including Exercise_Date_Text,
            ' but drops the rows, so only the capped set is added back.
            dsLastFive = dsLssThan.Copy
            dsLastFive.Clear()    'May only need the schema, not the data.
            With dsLssThan.Tables(0)
                For i = 0 To .Rows.Count - 1
                    'Create a new row for each loop and copy values from Get Less Than Dataset
                    drInsertLessThan = dsLastFive.Tables(0).NewRow
                    ' The formatted date text goes into the Exercise_Date column, and
                    ' Exercise_Date_Text stays empty in the returned rows.
                    drInsertLessThan("Exercise_Date") = .Rows(i)("Exercise_Date_Text")
                    drInsertLessThan("Exercise_Time") = .Rows(i)("Exercise_Time")
                    drInsertLessThan("Miles") = .Rows(i)("Miles")
                    drInsertLessThan("Kilometers") = .Rows(i)("Kilometers")
                    drInsertLessThan("Course_Name") = .Rows(i)("Course_Name")
                    dsLastFive.Tables(0).Rows.Add(drInsertLessThan)
                    iCnt += 1
                    ' Example: eight matches stop after the fifth row, and three matches copy all
                    ' three. With no matches, the result is an empty table with the same columns.
                    If iCnt = iNumRecsToReturn Then Exit For
                Next
            End With

            'Return dataset.
            Return dsLastFive

        Catch ex

            Throw New System.Exception("clsExercise_Master.GetLastFive->" & ex.Message, ex)

        End Try

    End Function

#End Region

#Region "Properties"

    ''' <summary>
    ''' The value set here picks the record that the update, delete and Get methods act on.
    ''' InsertExerciseRecord replaces it with the new key.
    ''' </summary>
    Public Property Exercise_ID() As Integer
        Get

            Try

                Return iExerciseID

            Catch ex As Exception

                Throw New System.Exception("clsExercise_Master.GetExercise_ID->" & ex.Message, ex)

            End Try

        End Get
        Set(ByVal Value As Integer)

            Try

                iExerciseID = Value

            Catch ex As Exception

                Throw New System.Exception("clsExercise_Master.SetExercise_ID->" & ex.Message, ex)

            End Try

        End Set
    End Property

    ''' <summary>
    ''' Sets the master row's type and is also the filter GetLastFive applies.
    ''' </summary>
    Public Property Exercise_Type_ID() As Integer
        Get

            Try

                Return iExTypeID

            Catch ex As Exception

                Throw New System.Exception("clsExercise_Master.GetExercise_Type_ID->" & ex.Message, ex)

            End Try

        End Get
        Set(ByVal Value As Integer)

            Try

                iExTypeID = Value

            Catch ex As Exception

                Throw New System.Exception("clsExercise_Master.SetExercise_Type_ID->" & ex.Message, ex)

            End Try

        End Set
    End Property

    Public Property Exercise_Date() As Date
        Get

            Try

                Return dtExDate

            Catch ex As Exception

                Throw New System.Exception("clsExercise_Master.GetExercise_Date->" & ex.Message, ex)

            End Try

        End Get
        Set(ByVal Value As Date)

            Try

                dtExDate = Value

            Catch ex As Exception

                Throw New System.Exception("clsExercise_Master.SetExercise_Date->" & ex.Message, ex)

            End Try

        End Set
    End Property

    Public Property Exercise_Time() As String
        Get

            Try

                Return sExTime

            Catch ex As Exception

                Throw New System.Exception("clsExercise_Master.GetExercise_Time->" & ex.Message, ex)

            End Try

        End Get
        Set(ByVal Value As String)

            Try

                sExTime = Value

            Catch ex As Exception

                Throw New System.Exception("clsExercise_Master.SetExercise_Time->" & ex.Message, ex)

            End Try

        End Set
    End Property

    Public Property Exercise_Minutes() As Double
        Get

            Try

                Return fExMinutes

            Catch ex As Exception

                Throw New System.Exception("clsExercise_Master.GetExercise_Minutes->" & ex.Message, ex)

            End Try

        End Get
        Set(ByVal Value As Double)

            Try

                fExMinutes = Value

            Catch ex As Exception

                Throw New System.Exception("clsExercise_Master.SetExercise_Minutes->" & ex.Message, ex)

            End Try

        End Set
    End Property

    Public Property Exercise_Day() As String
        Get

            Try

                Return sExDay

            Catch ex As Exception

                Throw New System.Exception("clsExercise_Master.GetExercise_Day->" & ex.Message, ex)

            End Try

        End Get
        Set(ByVal Value As String)

            Try

                sExDay = Value

            Catch ex As Exception

                Throw New System.Exception("clsExercise_Master.SetExercise_Day->" & ex.Message, ex)

            End Try

        End Set
    End Property

    Public Property Comment() As String
        Get

            Try

                Return sComment

            Catch ex As Exception

                Throw New System.Exception("clsExercise_Master.GetComment->" & ex.Message, ex)

            End Try

        End Get
        Set(ByVal Value As String)

            Try

                sComment = Value

            Catch ex As Exception

                Throw New System.Exception("clsExercise_Master.SetComment->" & ex.Message, ex)

            End Try

        End Set
    End Property

    ''' <summary>
    ''' Stores the caller's ArrayList reference itself, not a copy, so later changes to that list
    ''' are seen here. GetExTypeFieldValues replaces it with a new list.
    ''' </summary>
    Public Property UserFieldValues() As ArrayList
        Get
            Return aUserFieldValues
        End Get
        Set(ByVal Value As ArrayList)
            aUserFieldValues = Value
        End Set
    End Property

    Public Property Course_ID() As Integer
        Get
            Return iCourseID
        End Get
        Set(ByVal Value As Integer)
            iCourseID = Value
        End Set
    End Property

    Public Property Miles() As Double
        Get
            Return fMiles
        End Get
        Set(ByVal Value As Double)
            fMiles = Value
        End Set
    End Property

    Public Property Kilometers() As Double
        Get
            Return fKilometers
        End Get
        Set(ByVal Value As Double)
            fKilometers = Value
        End Set
    End Property

    Public Property Equipment_ID() As Integer
        Get
            Return iEquipmentID
        End Get
        Set(ByVal Value As Integer)
            iEquipmentID = Value
        End Set
    End Property

    Public Property Workout_Type_ID() As Integer
        Get
            Return iWorkoutTypeID
        End Get
        Set(ByVal Value As Integer)
            iWorkoutTypeID = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the Boolean field as an Integer through implicit conversion. Setting 1 (or any
    ''' nonzero value) stores True, which reads back as -1; setting 0 stores False, which reads back
    ''' as 0.
    ''' </summary>
    Public Property Is_Race() As Integer
        Get
            Return bIsRace
        End Get
        Set(ByVal Value As Integer)
            bIsRace = Value
        End Set
    End Property

    Public Property Race_City() As String
        Get
            Return sRaceCity
        End Get
        Set(ByVal Value As String)
            sRaceCity = Value
        End Set
    End Property

    Public Property Race_State() As String
        Get
            Return sRaceState
        End Get
        Set(ByVal Value As String)
            sRaceState = Value
        End Set
    End Property

    Public Property Race_Country() As String
        Get
            Return sRaceCountry
        End Get
        Set(ByVal Value As String)
            sRaceCountry = Value
        End Set
    End Property

    Public Property Num_Participants() As Integer
        Get
            Return iNumParticipants
        End Get
        Set(ByVal Value As Integer)
            iNumParticipants = Value
        End Set
    End Property

    Public Property Age_Group() As String
        Get
            Return sAgeGroup
        End Get
        Set(ByVal Value As String)
            sAgeGroup = Value
        End Set
    End Property

    Public Property Age_Group_Place() As String
        Get
            Return sAgeGroupPlace
        End Get
        Set(ByVal Value As String)
            sAgeGroupPlace = Value
        End Set
    End Property

    Public Property Overall_Place() As String
        Get
            Return sOverallPlace
        End Get
        Set(ByVal Value As String)
            sOverallPlace = Value
        End Set
    End Property

#End Region

#Region "Private Members"

    ''' <summary>
    ''' Holds -1 until an insert or the Exercise_ID property gives it a key. Every SQL statement in
    ''' the class filters on it or writes it.
    ''' </summary>
    Private iExerciseID As Integer
    ''' <summary>
    ''' Not set by the constructor, so it stays 0 until assigned or loaded by GetExMasterRec.
    ''' </summary>
    Private iExTypeID As Integer
    Private dtExDate As Date
    Private sExTime As String
    Private fExMinutes As Double
    Private sExDay As String
    Private sComment As String
    ''' <summary>
    ''' Holds Field_Value objects. It is Nothing until assigned through UserFieldValues or filled by
    ''' GetExTypeFieldValues.
    ''' </summary>
    Private aUserFieldValues As ArrayList
    Private fMiles As Double
    Private fKilometers As Double
    Private iCourseID As Integer
    Private iEquipmentID As Integer
    Private iWorkoutTypeID As Integer
    ''' <summary>
    ''' Loaded from the database by GetExDetailRec. It decides whether race rows are read, inserted
    ''' or updated.
    ''' </summary>
    Private bIsRace As Boolean
    Private sRaceCity As String
    Private sRaceState As String
    Private sRaceCountry As String
    Private iNumParticipants As Integer
    Private sAgeGroup As String
    Private sAgeGroupPlace As String
    Private sOverallPlace As String
    ''' <summary>
    ''' Created in the constructor and used by every query in the class.
    ''' </summary>
    Private db As clsDataAccess
    Private util As clsUtilityLib

#End Region

End Class
