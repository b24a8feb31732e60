''' <summary>
''' Builds report tables for one exercise type, and sometimes one user, by assembling SQL text,
''' running it through db.ExecSQL, and reshaping the rows into DataTables with running totals.
''' Setting Exercise_Type_ID loads extype, and setting User_ID loads user. The extype flags
''' (Inc_Distance, Inc_Courses, Calculate_Pace, Inc_Workout_Types, UserFields) decide which columns
''' each Build* method creates and which columns the matching Fill/AddRow method writes, so the type
''' must be set before any report call. The stored date limits and ExtraQueryCriteria are spliced
''' into most WHERE clauses through GetDateWhereStr and sExtraQueryCrit. Totals come back through
''' ByRef parameters that are added to rather than reset, so callers normally pass zeros. Most
''' methods rethrow failures as a new Exception whose message is prefixed with the method name and
''' which wraps the original.
''' </summary>
Public Class clsReports
    ''' <summary>
    ''' Runs every query in this class. ExecSQL fills the DataSet it is given and sets the ByRef
    ''' count, which GetEquipmentRpt reads as the number of rows returned.
    ''' </summary>
    Private db As clsDataAccess
    Private util As clsUtilityLib
    ''' <summary>
    ''' Stays -1 until User_ID is set. GetExercisesForMonth filters on this value.
    ''' </summary>
    Private iUserID As Integer
    ''' <summary>
    ''' Holds -1 as a "not set" marker until Exercise_Type_ID is assigned. The report methods test
    ''' for -1 and throw, or skip building a query, before touching extype.
    ''' </summary>
    Private iExTypeID As Integer
    ''' <summary>
    ''' Loaded by the Exercise_Type_ID setter. Its flags drive column layout and query shape in
    ''' every report builder, so it must be reloaded whenever the type ID changes.
    ''' </summary>
    Private extype As clsExercise_Types
    ''' <summary>
    ''' Loaded by the User_ID setter. Distance_Is_Miles picks the Miles or Kilometers column for
    ''' totals and pace, and the M/K letter in speed column names.
    ''' </summary>
    Private user As clsUsers
    ''' <summary>
    ''' When True, GetDateWhereStr adds an inclusive BETWEEN on dtBegin and dtEnd. It starts True,
    ''' so callers must either set both dates or turn it off, otherwise the range uses Date's
    ''' default value.
    ''' </summary>
    Private bLimitByDate As Boolean
    Private dtBegin As Date
    Private dtEnd As Date
    ''' <summary>
    ''' Raw SQL text concatenated straight into WHERE clauses, between other conditions. It must
    ''' begin with "AND " and end with a space, because the neighbouring pieces add no separators of
    ''' their own. An empty string adds nothing.
    ''' </summary>
    Private sExtraQueryCrit As String

    ''' <summary>
    ''' Creates the helper objects and puts the object in its unconfigured state: no user, no
    ''' exercise type, date limiting on, and no extra criteria.
    ''' </summary>
    Public Sub New()
        Try
            db = New clsDataAccess
            util = New clsUtilityLib
            extype = New clsExercise_Types
            user = New clsUsers
            iUserID = -1
            iExTypeID = -1
            ' Date limiting defaults to on. Every query that calls GetDateWhereStr is therefore
            ' bounded by BeginDate and EndDate unless LimitByDate is set to False.
            bLimitByDate = True
            sExtraQueryCrit = ""
        Catch ex As Exception
            Throw New Exception("clsReports.New->" & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns every exercise of any type for the current user in one calendar month, joined with
    ''' its detail row and its type's name and Calendar_Color, ordered by date.
    ''' </summary>
    Public Function GetExercisesForMonth(ByVal sMonth As String, ByVal sYear As String) As DataTable
        Try
            Dim dsReturn As New DataSet
            Dim strSql As String
            Dim iNumRuns As Integer

            ' The year text is trimmed and parsed with the invariant culture before it is placed
            ' in the SQL, so non-numeric input throws a FormatException, which is then wrapped,
            ' instead of reaching the query. Format(Exercise_Date, 'M') gives an unpadded month
            ' number, which is compared with the value from util.GetMonthNum.
            strSql = "SELECT master.Exercise_ID, master.Exercise_Type_ID, Exercise_Date, Exercise_Time, Exercise_Minutes, Exercise_Day, Comment, Course_ID, Miles, Kilometers, Equipment_ID, Workout_Type_ID, Is_Race, Exercise_Type, Calendar_Color " _
                        & "FROM Exercise_Master master, Exercise_Detail detail, Exercise_Types type " _
                        & "WHERE master.Exercise_ID = detail.Exercise_ID " _
                        & "AND Format(Exercise_Date, 'yyyy') = " & Integer.Parse(sYear.Trim(), Globalization.CultureInfo.InvariantCulture) & " " _
                        & "AND Format(Exercise_Date, 'M') = " & util.GetMonthNum(sMonth) & " " _
                        & "AND type.Exercise_Type_ID = master.Exercise_Type_ID " _
                        & "AND User_ID = " & iUserID & " " _
                        & "ORDER BY Exercise_Date"
            ' The caller receives the first table of the filled DataSet. An empty month yields a
            ' table with columns but no rows.
            db.ExecSQL(strSql, iNumRuns, dsReturn)
            Return dsReturn.Tables(0)
        Catch ex As Exception
            Throw New Exception("GetExercisesForMonth->" & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Accumulates year-to-date distance, minutes and a week count for the type passed in, covering
    ''' January through the month of dtCurrentDate. It adds into the ByRef totals, and ExecSQL sets
    ''' iNumRuns.
    ''' </summary>
    Public Sub GetYearTotals(ByVal dtCurrentDate As Date, ByVal iExTypeID As Integer, ByVal bDistIsMiles As Boolean, _
                                ByRef fTotalDist As Double, ByRef fTotalMinutes As Double, ByRef iNumRuns As Integer, ByRef iTotalWeeks As Integer)
        Try
            Dim dsData As New DataSet
            Dim i As Integer
            Dim strDist As String = "Miles"
            Dim strSql As String
            ' This local variable shadows the class-level extype, so the type is loaded here from
            ' the iExTypeID parameter without changing the type the object was configured with.
            Dim extype As clsExercise_Types

            ' Distance is summed in the loaded user's preferred unit. This overrides the "Miles"
            ' initial value of strDist.
            strDist = IIf(user.Distance_Is_Miles, "Miles", "Kilometers")

            extype = New clsExercise_Types
            extype.Exercise_Type_ID = iExTypeID
            extype.GetExerciseType()

            ' Only types that record distance need the detail join for Miles and Kilometers.
            ' Otherwise Exercise_Master alone supplies the time columns.
            If extype.Inc_Distance Then
                ' The year must match, and the month must be at or before the month of
                ' dtCurrentDate. Together these select the year to date through the end of that
                ' month.
                strSql = "SELECT master.Exercise_ID, Exercise_Time, Exercise_Minutes, Miles, Kilometers " _
                            & "FROM Exercise_Master master, Exercise_Detail detail " _
                            & "WHERE Exercise_Type_ID = " & iExTypeID & " " _
                            & "AND master.Exercise_ID = detail.Exercise_ID " _
                            & "AND Format(Exercise_Date, 'yyyy') = " & dtCurrentDate.Year & " " _
                            & "AND Format(Exercise_Date, 'M') <= " & dtCurrentDate.Month & " "
            Else
                strSql = "SELECT Exercise_ID, Exercise_Time, Exercise_Minutes " _
                            & "FROM Exercise_Master " _
                            & "WHERE Exercise_Type_ID = " & iExTypeID & " " _
                            & "AND Format(Exercise_Date, 'yyyy') = " & dtCurrentDate.Year & " " _
                            & "AND Format(Exercise_Date, 'M') <= " & dtCurrentDate.Month & " "
            End If

            ' iNumRuns comes back from ExecSQL, and the loop below reads every returned row.
            db.ExecSQL(strSql, iNumRuns, dsData)
            For i = 0 To dsData.Tables(0).Rows.Count - 1
                If extype.Inc_Distance Then
                    ' The field comes back as text from DsStrField and is converted implicitly to
                    ' Double when it is added to the running total.
                    fTotalDist += util.DsStrField(dsData.Tables(0), i, strDist, False, Nothing)
                End If
                ' Minutes are worked out from the Exercise_Time text through util.GetMinutes, not
                ' read from the Exercise_Minutes column.
                fTotalMinutes += util.GetMinutes(util.DsStrField(dsData.Tables(0), i, "Exercise_Time", False, Nothing))
            Next i

            ' For the current month, today's date replaces the passed date, so the week count
            ' reflects today instead of whatever day of the month the caller supplied. For other
            ' months, the passed date is used as is.
            If dtCurrentDate.Month = Now.Month And dtCurrentDate.Year = Now.Year Then
                dtCurrentDate = Now
            End If

            ' Weeks elapsed are rounded up, so any partial week counts as a full one. For example,
            ' day of year 45 gives 45/7 ≈ 6.43, which becomes 7.
            iTotalWeeks = Math.Ceiling(dtCurrentDate.DayOfYear / 7)
        Catch ex As Exception
            Throw New Exception("GetYearTotals->" & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the detailed one-row-per-exercise report for the configured type. It is bounded by
    ''' the date limit and any extra criteria, and adds into the ByRef exercise count, minutes and
    ''' distance. The optional hashTotals sums chosen user fields.
    ''' </summary>
    Public Function GetFullRpt(ByRef iTotalExercises As Integer, ByRef fTotalMinutes As Double, ByRef fTotalDistance As Double, _
                               Optional ByRef hashTotals As Hashtable = Nothing) As DataTable
        Try
            Dim dsReportData As New DataSet
            Dim dtblReport As DataTable
            Dim iNumRuns As Integer
            Dim strCourseCols As String = ""
            Dim strCourseJoin As String = ""
            Dim strEndCourseCols As String = ""
            Dim strSql As String

            ' Without a loaded type, neither the column layout nor the type filter can be built,
            ' so the method fails early.
            If iExTypeID = -1 Then
                Throw New Exception("No Exercise Type was passed in to the report class")
            End If

            ' The empty table is built first from the extype flags. FillFullRptTable later writes
            ' only into the columns created here.
            dtblReport = BuildFullRptTable()
            ' The course name comes from three matching fragments: an extra SELECT column, an
            ' extra table in the FROM list, and the join condition. All three must be added
            ' together, or the SQL is invalid. Because the join is in the WHERE clause, only
            ' exercises with a matching course row are returned when courses are enabled.
            If extype.Inc_Courses Then
                strCourseCols = ", Courses course "
                strCourseJoin = "AND course.Course_ID = detail.Course_ID "
                strEndCourseCols = ", Course_Name "
            End If

            ' Pieces are joined in this order: type filter, table joins, extra criteria, date
            ' range, course join, then ORDER BY. Each piece supplies its own trailing space.
            ' Ascending date order makes the report rows chronological.
            strSql = "SELECT master.Exercise_ID, type.Exercise_Type, Exercise_Date, Exercise_Time, Exercise_Minutes, Exercise_Day, " & _
                     "Comment, Miles, Kilometers, detail.Workout_Type_ID " & strEndCourseCols & "FROM Exercise_Master master, Exercise_Detail detail, " & _
                     "Exercise_Types type " & strCourseCols & "WHERE master.Exercise_Type_ID = " & util.NumberOrNull(iExTypeID) & " " & _
                     "AND detail.Exercise_ID = master.Exercise_ID AND type.Exercise_Type_ID = master.Exercise_Type_ID " & _
                     sExtraQueryCrit & GetDateWhereStr() & strCourseJoin & "ORDER BY Exercise_Date ASC"
            db.ExecSQL(strSql, iNumRuns, dsReportData)

            ' The race flag is left at its default of False here, so no race columns are read from
            ' the result.
            FillFullRptTable(dtblReport, dsReportData, iTotalExercises, fTotalMinutes, fTotalDistance, hashTotals)

            Return dtblReport
        Catch ex As Exception
            Throw New Exception("clsReports.GetFullRpt->" & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Creates the empty report table. Its columns mirror exactly what FillFullRptTable writes for
    ''' the same flags, so a column added or renamed here must be matched there.
    ''' </summary>
    Private Function BuildFullRptTable(Optional ByVal bRaceRpt As Boolean = False) As DataTable
        Try
            Dim dtbl As DataTable
            Dim col As DataColumn
            Dim field As Field_Def
            Dim i As Integer
            Dim strPace As String = ""

            dtbl = New DataTable("ReportData")

            'Add Column definitions for all columns that will be displayed in the report
            col = New DataColumn("Exercise_ID", GetType(System.Int32))
            dtbl.Columns.Add(col)
            col = New DataColumn("Exercise_Type", GetType(System.String))
            dtbl.Columns.Add(col)
            col = New DataColumn("Exercise_Date", GetType(System.DateTime))
            dtbl.Columns.Add(col)
            col = New DataColumn("Exercise_Time", GetType(System.String))
            dtbl.Columns.Add(col)
            col = New DataColumn("Exercise_Minutes", GetType(System.Double))
            dtbl.Columns.Add(col)
            col = New DataColumn("Exercise_Day", GetType(System.String))
            dtbl.Columns.Add(col)
            col = New DataColumn("Comment", GetType(System.String))
            dtbl.Columns.Add(col)
            If extype.Inc_Courses Then
                col = New DataColumn("Course_Name", GetType(System.String))
                dtbl.Columns.Add(col)
            End If
            If extype.Inc_Distance Then
                col = New DataColumn("Miles", GetType(System.Double))
                dtbl.Columns.Add(col)
                col = New DataColumn("Kilometers", GetType(System.Double))
                dtbl.Columns.Add(col)
                ' The pace column name depends on the type. It is "Pace" when Calculate_Pace is
                ' set, otherwise "MPH" or "KPH" by the user's unit. FillFullRptTable rebuilds the
                ' same name to write the value.
                If extype.Calculate_Pace Then
                    strPace = "Pace"
                Else
                    strPace = IIf(user.Distance_Is_Miles, "M", "K") & "PH"
                End If
                col = New DataColumn(strPace, GetType(System.String))
                dtbl.Columns.Add(col)
            End If
            If extype.Inc_Workout_Types Then
                col = New DataColumn("Workout_Type", GetType(System.String))
                dtbl.Columns.Add(col)
            End If
            ' Each user-defined field becomes a text column named after the field.
            ' FillFullRptTable matches stored values to these columns by name.
            For i = 0 To extype.UserFields.Count - 1
                field = CType(extype.UserFields(i), Field_Def)
                col = New DataColumn(field.FieldName, GetType(System.String))
                dtbl.Columns.Add(col)
            Next i

            ' Race columns are added only for the race report, whose query also selects them from
            ' Race_Detail.
            If bRaceRpt Then
                col = New DataColumn("Race_City", GetType(System.String))
                dtbl.Columns.Add(col)
                col = New DataColumn("Race_State", GetType(System.String))
                dtbl.Columns.Add(col)
                col = New DataColumn("Race_Country", GetType(System.String))
                dtbl.Columns.Add(col)
                col = New DataColumn("Num_Participants", GetType(System.String))
                dtbl.Columns.Add(col)
                col = New DataColumn("Age_Group", GetType(System.String))
                dtbl.Columns.Add(col)
                col = New DataColumn("Age_Group_Place", GetType(System.String))
                dtbl.Columns.Add(col)
                col = New DataColumn("Overall_Place", GetType(System.String))
                dtbl.Columns.Add(col)
            End If

            Return dtbl
        Catch ex As Exception
            Throw New Exception("clsReports.BuildRptTable->" & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Copies each query row into the report table, computes the pace or speed cell, and adds to
    ''' the ByRef totals. The source table must contain Course_Name when courses are enabled and the
    ''' race columns when bRaceRpt is True, which the two calling queries provide.
    ''' </summary>
    Private Sub FillFullRptTable(ByRef dtbl As DataTable, ByRef dsRptData As DataSet, ByRef iTotalExercises As Integer, ByRef fTotalMinutes As Double, _
                                 ByRef fTotalDistance As Double, Optional ByRef hashTotals As Hashtable = Nothing, Optional ByVal bRaceRpt As Boolean = False)
        Try
            Dim rowData As DataRow
            Dim exercise As New clsExercise_Master
            Dim i, j As Integer
            Dim field_value As Field_Value
            Dim dblVal As Double
            ' A single workout-type loader is reused for every row and reloaded with each row's
            ' ID.
            Dim wk As New clsWorkout_Types
            'Variables for calc'ing pace
            Dim strPace As String = ""
            Dim strDist As String = ""
            ' Distance totals use the user's preferred unit column, which matches the unit used
            ' for the pace cell.
            Dim strDistUnits As String = IIf(user.Distance_Is_Miles, "Miles", "Kilometers")
            Dim dtbl2 As DataTable

            dtbl2 = dsRptData.Tables(0)
            For i = 0 To dtbl2.Rows.Count - 1
                rowData = dtbl.NewRow()
                rowData("Exercise_ID") = dtbl2.Rows(i)("Exercise_ID")
                rowData("Exercise_Type") = dtbl2.Rows(i)("Exercise_Type")
                rowData("Exercise_Date") = dtbl2.Rows(i)("Exercise_Date")
                rowData("Exercise_Time") = dtbl2.Rows(i)("Exercise_Time")
                rowData("Exercise_Minutes") = dtbl2.Rows(i)("Exercise_Minutes")
                ' Minutes are added to the running total for every row, whether or not the type
                ' records distance.
                fTotalMinutes += dtbl2.Rows(i)("Exercise_Minutes")
                rowData("Exercise_Day") = dtbl2.Rows(i)("Exercise_Day")
                rowData("Comment") = dtbl2.Rows(i)("Comment")
                If extype.Inc_Courses Then
                    rowData("Course_Name") = dtbl2.Rows(i)("Course_Name")
                End If
                If extype.Inc_Distance Then
                    rowData("Miles") = dtbl2.Rows(i)("Miles")
                    rowData("Kilometers") = dtbl2.Rows(i)("Kilometers")
                    If extype.Calculate_Pace Then
                        ' Pace comes from the row's time text and the distance in the user's unit,
                        ' through util.GetPace.
                        rowData("Pace") = util.GetPace(rowData("Exercise_Time"), IIf(user.Distance_Is_Miles, rowData("Miles"), rowData("Kilometers")))
                    Else
                        ' The column name is rebuilt with the same rule used in BuildFullRptTable,
                        ' so the value lands in the column created there.
                        strPace = IIf(user.Distance_Is_Miles, "M", "K") & "PH"
                        rowData(strPace) = util.GetMPH(rowData("Exercise_Time"), IIf(user.Distance_Is_Miles, rowData("Miles"), rowData("Kilometers")))
                    End If
                    fTotalDistance += dtbl2.Rows(i)(strDistUnits)
                End If
                If extype.Inc_Workout_Types Then
                    ' A null Workout_Type_ID leaves the Workout_Type cell empty instead of
                    ' triggering a lookup.
                    If Not dtbl2.Rows(i).IsNull("Workout_Type_ID") Then
                        wk.Workout_Type_ID = dtbl2.Rows(i)("Workout_Type_ID")
                        wk.GetWorkoutType()
                        rowData("Workout_Type") = wk.Workout_Type
                    End If
                End If

                ' User field values are loaded with one extra lookup per exercise, and only when
                ' the type defines user fields.
                If extype.UserFields.Count > 0 Then
                    exercise.Exercise_ID = dtbl2.Rows(i)("Exercise_ID")
                    exercise.GetExTypeFieldValues()
                    'Loop through the Fields that were determined to Appear On Reports
                    For j = 0 To exercise.UserFieldValues.Count - 1
                        field_value = CType(exercise.UserFieldValues(j), Field_Value)
                        ' Values whose field has no matching column are skipped, so only the
                        ' fields that BuildFullRptTable turned into columns are written.
                        If rowData.Table.Columns.Contains(field_value.FieldName) Then
                            rowData(field_value.FieldName) = field_value.FieldValue
                            ' The caller chooses which user fields to total by seeding hashTotals
                            ' with those field names as keys and numeric starting values. If a
                            ' value fails to convert to Double, its key is removed, so that field
                            ' stops being totalled for the rest of the report. For example, values
                            ' 3 and 4 give 7, but 3 then "n/a" removes the key.
                            If (Not hashTotals Is Nothing) AndAlso _
                               (hashTotals.ContainsKey(field_value.FieldName)) Then
                                Try
                                    dblVal = CType(field_value.FieldValue, Double)
                                    hashTotals.Item(field_value.FieldName) += dblVal
                                Catch ex As Exception
                                    hashTotals.Remove(field_value.FieldName)
                                End Try
                            End If
                        End If
                    Next j
                End If

                If bRaceRpt Then
                    rowData("Race_City") = dtbl2.Rows(i)("Race_City")
                    rowData("Race_State") = dtbl2.Rows(i)("Race_State")
                    rowData("Race_Country") = dtbl2.Rows(i)("Race_Country")
                    rowData("Num_Participants") = dtbl2.Rows(i)("Num_Participants")
                    rowData("Age_Group") = dtbl2.Rows(i)("Age_Group")
                    rowData("Age_Group_Place") = dtbl2.Rows(i)("Age_Group_Place")
                    rowData("Overall_Place") = dtbl2.Rows(i)("Overall_Place")
                End If

                dtbl.Rows.Add(rowData)
                ' One exercise is counted for each row added, so the ByRef count equals the number
                ' of report rows plus whatever the caller passed in.
                iTotalExercises += 1
            Next i
            dtbl2 = Nothing
        Catch ex As Exception
            Throw New Exception("clsReports.FillFullRptTable->" & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Same as GetFullRpt, but also joins Race_Detail. Only exercises that have a race row appear,
    ''' and the race columns are added and filled.
    ''' </summary>
    Public Function GetRaceRpt(ByRef iTotalExercises As Integer, ByRef fTotalMinutes As Double, ByRef fTotalDistance As Double, _
                               Optional ByRef hashTotals As Hashtable = Nothing) As DataTable
        Try
            Dim dsReportData As New DataSet
            Dim dtblReport As DataTable
            Dim iNumRuns As Integer
            Dim strCourseCols As String = ""
            Dim strCourseJoin As String = ""
            Dim strEndCourseCols As String = ""
            Dim strSql As String

            If iExTypeID = -1 Then
                Throw New Exception("No Exercise Type was passed in to the report class")
            End If

            ' Passing True adds the race columns to the empty table. The matching True passed to
            ' FillFullRptTable below makes it fill them.
            dtblReport = BuildFullRptTable(True)
            If extype.Inc_Courses Then
                strCourseCols = ", Courses course "
                strCourseJoin = "AND course.Course_ID = detail.Course_ID "
                strEndCourseCols = ", Course_Name "
            End If

            ' The race join in the WHERE clause drops exercises that have no Race_Detail row. The
            ' remaining clauses are assembled in the same order as in GetFullRpt.
            strSql = "SELECT master.Exercise_ID, type.Exercise_Type, Exercise_Date, Exercise_Time, Exercise_Minutes, Exercise_Day, " & _
                     "Comment, Miles, Kilometers, Race_City, Race_State, Race_Country, Num_Participants, Age_Group, Age_Group_Place, " _
                     & "Overall_Place, detail.Workout_Type_ID " & strEndCourseCols & "FROM Exercise_Master master, Exercise_Detail detail, " & _
                     "Exercise_Types type, Race_Detail race " & strCourseCols & "WHERE master.Exercise_Type_ID = " & _
                     util.NumberOrNull(iExTypeID) & " " & "AND detail.Exercise_ID = master.Exercise_ID AND " & _
                     "type.Exercise_Type_ID = master.Exercise_Type_ID AND race.Exercise_ID = master.Exercise_ID " & _
                     sExtraQueryCrit & GetDateWhereStr() & strCourseJoin & "ORDER BY Exercise_Date ASC"
            db.ExecSQL(strSql, iNumRuns, dsReportData)

            FillFullRptTable(dtblReport, dsReportData, iTotalExercises, fTotalMinutes, fTotalDistance, hashTotals, True)

            Return dtblReport
        Catch ex As Exception
            Throw New Exception("clsReports.GetRaceRpt->" & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Produces one row per calendar month. It walks date-ordered exercise rows and flushes
    ''' accumulated totals whenever the month changes, adding into the ByRef grand totals as it
    ''' goes.
    ''' </summary>
    Public Function GetSummaryRpt(ByRef iTotalExercises As Integer, ByRef fTotalMinutes As Double, _
                        ByRef fTotalDistance As Double) As DataTable
        Try
            Dim dsData As New DataSet
            Dim dtblReport As DataTable
            Dim dtRowDate As Date
            Dim fMonthDist As Double
            Dim fMinutes As Double
            Dim i, iMonthEx As Integer
            Dim iNumRuns As Integer
            Dim strSql As String
            Dim strDist As String = "Miles"
            Dim strSaveMonthYear As String = ""
            Dim strMonthYear As String = ""

            strDist = IIf(user.Distance_Is_Miles, "Miles", "Kilometers")

            ' Here the date range comes before the extra criteria, unlike in GetFullRpt. Both
            ' fragments begin with AND and end with a space, so either order produces valid SQL.
            If extype.Inc_Distance Then
                strSql = "SELECT master.Exercise_ID, Exercise_Date, Exercise_Time, Exercise_Minutes, Miles, Kilometers " _
                            & "FROM Exercise_Master master, Exercise_Detail detail " _
                            & "WHERE Exercise_Type_ID = " & iExTypeID & " " _
                            & "AND master.Exercise_ID = detail.Exercise_ID " _
                            & GetDateWhereStr() & sExtraQueryCrit _
                            & "ORDER BY Exercise_Date ASC"
            Else
                strSql = "SELECT master.Exercise_ID, Exercise_Date, Exercise_Time, Exercise_Minutes " _
                            & "FROM Exercise_Master master, Exercise_Detail detail " _
                            & "WHERE Exercise_Type_ID = " & iExTypeID & " " _
                            & "AND master.Exercise_ID = detail.Exercise_ID " _
                            & GetDateWhereStr() & sExtraQueryCrit _
                            & "ORDER BY Exercise_Date ASC"
            End If

            db.ExecSQL(strSql, iNumRuns, dsData)
            dtblReport = BuildSummaryRptTable()

            'Loop through the dataset and add a row for each month
            For i = 0 To dsData.Tables(0).Rows.Count - 1
                ' The date text is wrapped in # delimiters and converted to a Date, then used only
                ' to build the month key.
                dtRowDate = CType("#" & util.DsStrField(dsData.Tables(0), i, "Exercise_Date", False, Nothing) & "#", Date)
                ' The month key is the full month name followed by the year, which keeps the same
                ' month in different years apart.
                strMonthYear = Format(dtRowDate, "MMMM yyyy")
                ' Control break: a new key means the previous month is complete. Its totals are
                ' written as a row and the per-month accumulators are reset. This relies on ORDER
                ' BY Exercise_Date keeping each month's rows together. For example, rows in months
                ' A, A, B write month A with 2 exercises when the third row is reached.
                If strMonthYear <> strSaveMonthYear Then 'New Month
                    If strSaveMonthYear <> "" Then
                        AddRowToSummaryRpt(dtblReport, strSaveMonthYear, fMinutes, fMonthDist, iMonthEx)
                    End If
                    strSaveMonthYear = strMonthYear
                    fMonthDist = 0
                    fMinutes = 0
                    iMonthEx = 0
                End If
                ' Distance is added to both the month and grand totals only for types that record
                ' distance. Minutes and counts are always added.
                If extype.Inc_Distance Then
                    fMonthDist += util.DsFltField(dsData.Tables(0), i, strDist, 0)
                    fTotalDistance += util.DsFltField(dsData.Tables(0), i, strDist, 0)
                End If
                fMinutes += util.DsFltField(dsData.Tables(0), i, "Exercise_Minutes", 0)
                fTotalMinutes += util.DsFltField(dsData.Tables(0), i, "Exercise_Minutes", 0)
                iMonthEx += 1
                iTotalExercises += 1
            Next i
            ' The final month is flushed after the loop. With no rows, strMonthYear stays empty
            ' and the table is returned with no rows.
            If strMonthYear <> "" Then AddRowToSummaryRpt(dtblReport, strMonthYear, fMinutes, fMonthDist, iMonthEx)

            Return dtblReport
        Catch ex As Exception
            Throw New Exception("clsReports.GetSummaryRpt->" & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Creates the monthly summary table. The pace column is named "MonthPace" or
    ''' "MonthMPH"/"MonthKPH", and AddRowToSummaryRpt must build the same name.
    ''' </summary>
    Private Function BuildSummaryRptTable() As DataTable
        Try
            Dim dtbl As DataTable
            Dim col As DataColumn

            dtbl = New DataTable("Report")
            'Add Column definitions for all columns that will be displayed in the report
            col = New DataColumn("MonthYear", GetType(System.String))
            dtbl.Columns.Add(col)
            col = New DataColumn("MonthTime", GetType(System.String))
            dtbl.Columns.Add(col)
            col = New DataColumn("MonthMinutes", GetType(System.String))
            dtbl.Columns.Add(col)
            If extype.Inc_Distance Then
                Dim strPace As String

                col = New DataColumn("MonthDistance", GetType(System.Double))
                dtbl.Columns.Add(col)
                If extype.Calculate_Pace Then
                    strPace = "MonthPace"
                Else
                    strPace = "Month" & IIf(user.Distance_Is_Miles, "M", "K") & "PH"
                End If
                col = New DataColumn(strPace, GetType(System.String))
                dtbl.Columns.Add(col)
            End If
            col = New DataColumn("NumExercises", GetType(System.String))
            dtbl.Columns.Add(col)

            Return dtbl
        Catch ex As Exception
            Throw New Exception("clsReports.BuildSummaryRptTable->" & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Adds one month's totals. The time text comes from util.MinutesToString, and pace or speed is
    ''' computed from that total time and total distance. The result is the month's overall pace,
    ''' not an average of per-exercise paces.
    ''' </summary>
    Private Sub AddRowToSummaryRpt(ByRef dtbl As DataTable, ByVal sMonthYear As String, ByVal fMinutes As Double, _
                                   ByVal fDistance As Double, ByVal iNumExercises As Integer)
        Try
            Dim dtRow As DataRow
            Dim sTime As String
            Dim strPace As String

            dtRow = dtbl.NewRow
            sTime = util.MinutesToString(fMinutes)
            dtRow("MonthYear") = sMonthYear
            dtRow("MonthTime") = sTime
            dtRow("MonthMinutes") = fMinutes
            dtRow("NumExercises") = iNumExercises
            If extype.Inc_Distance Then
                dtRow("MonthDistance") = fDistance
                If extype.Calculate_Pace Then
                    dtRow("MonthPace") = util.GetPace(sTime, fDistance)
                Else
                    strPace = "Month" & IIf(user.Distance_Is_Miles, "M", "K") & "PH"
                    dtRow(strPace) = util.GetMPH(sTime, fDistance)
                End If
            End If
            dtbl.Rows.Add(dtRow)
        Catch ex As Exception
            Throw New Exception("clsReports.AddRowToSummaryRpt->" & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Produces one row for every Sunday-to-Saturday week, from the week holding the earliest
    ''' matching exercise up to the week holding today. Weeks with no exercises are included. It
    ''' runs one query per week and adds into the ByRef totals.
    ''' </summary>
    Public Function GetWeeklyRpt(ByRef iTotalExercises As Integer, ByRef fTotalMinutes As Double, _
                                 ByRef fTotalDistance As Double) As DataTable
        Try
            Dim dsData As New DataSet
            Dim dtblReport As DataTable
            Dim dtRowDate As Date
            Dim dtExDate As Date
            ' This local dtBegin shadows the class field and serves as the week cursor.
            ' GetDateWhereStr still reads the field, so the user's BeginDate is what limits the
            ' earliest-date query.
            Dim dtBegin As Date
            Dim dtWeekEnd As Date
            Dim fWeekDist As Double
            Dim fWeekMinutes As Double
            Dim i, iWeekOfYr, iWeekEx As Integer
            Dim iNumRuns As Integer
            Dim iDayOfWeek As Integer
            Dim strSql As String
            Dim strDist As String = "Miles"
            Dim sMinDate As String = ""

            strDist = IIf(user.Distance_Is_Miles, "Miles", "Kilometers")
            iWeekOfYr = 0

            ' Defaults to today, so if no exercise matches, the loop still emits the single
            ' current week.
            dtBegin = Today
            dtRowDate = Today
            dtWeekEnd = Today

            'Get the Min Date from the DB
            strSql = "SELECT MIN(Exercise_Date) FROM Exercise_Master WHERE Exercise_Type_ID = " & iExTypeID & " " & _
                     GetDateWhereStr()
            ' The earliest exercise date for the type, within the date limit if it is on. An empty
            ' result leaves the defaults above unchanged.
            db.ExecScalarSQL(strSql, sMinDate)
            'Determine how many weeks exist between the Beginning Date and Today's Date
            If sMinDate <> "" Then
                dtBegin = CType("#" & sMinDate & "#", Date)
                dtRowDate = Today
            End If
            ' Weekday with its default first day returns 1 for Sunday through 7 for Saturday.
            iDayOfWeek = Weekday(dtBegin)

            'Make the beginning date a Sunday.  Sunday is the 1st day of the week
            dtBegin = DateAdd("d", ((iDayOfWeek * -1) + 1), dtBegin)

            dtblReport = BuildWeeklyRptTable()
            'Add a Row to the new table for each week between the dates
            Do While dtBegin <= dtRowDate
                fWeekMinutes = 0
                fWeekDist = 0
                iWeekEx = 0
                iWeekOfYr = iWeekOfYr + 1

                ' The week covers Sunday through Saturday, and both ends are included in the
                ' query.
                dtWeekEnd = DateAdd("d", 6, dtBegin)

                If extype.Inc_Distance Then
                    strSql = "SELECT master.Exercise_ID, Exercise_Date, Exercise_Time, Exercise_Minutes, Miles, Kilometers " _
                                & "FROM Exercise_Master master, Exercise_Detail detail " _
                                & "WHERE Exercise_Type_ID = " & iExTypeID & " " _
                                & "AND master.Exercise_ID = detail.Exercise_ID " _
                                & sExtraQueryCrit _
                                & "AND Exercise_Date >= " & util.DateForWhere(dtBegin) & " AND Exercise_Date <= " & util.DateForWhere(dtWeekEnd) _
                                & " ORDER BY Exercise_Date ASC"
                Else
                    strSql = "SELECT master.Exercise_ID, Exercise_Date, Exercise_Time, Exercise_Minutes " _
                                & "FROM Exercise_Master master, Exercise_Detail detail " _
                                & "WHERE Exercise_Type_ID = " & iExTypeID & " " _
                                & "AND master.Exercise_ID = detail.Exercise_ID " _
                                & sExtraQueryCrit _
                                & "AND Exercise_Date >= " & util.DateForWhere(dtBegin) & " AND Exercise_Date <= " & util.DateForWhere(dtWeekEnd) _
                                & " ORDER BY Exercise_Date ASC"
                End If


                ' The same DataSet is passed on every pass, and only Tables(0) is read afterwards.
                db.ExecSQL(strSql, iNumRuns, dsData)
                For i = 0 To dsData.Tables(0).Rows.Count - 1
                    dtExDate = CType("#" & util.DsStrField(dsData.Tables(0), i, "Exercise_Date", False, Nothing) & "#", Date)
                    iWeekEx += 1
                    iTotalExercises += 1
                    fWeekMinutes += util.DsFltField(dsData.Tables(0), i, "Exercise_Minutes", 0)
                    fTotalMinutes += util.DsFltField(dsData.Tables(0), i, "Exercise_Minutes", 0)
                    If extype.Inc_Distance Then
                        fWeekDist += util.DsFltField(dsData.Tables(0), i, strDist, 0)
                        fTotalDistance += util.DsFltField(dsData.Tables(0), i, strDist, 0)
                    End If
                Next i

                'Add the Week to the report
                AddRowToWeeklyRpt(dtblReport, dtBegin, fWeekMinutes, fWeekDist, iWeekEx)

                ' The next week starts the day after Saturday, which keeps the cursor on Sundays.
                dtBegin = DateAdd("d", 1, dtWeekEnd)
                fWeekMinutes = 0
                fWeekDist = 0
                iWeekEx = 0
            Loop

            Return dtblReport
        Catch ex As Exception
            Throw New Exception("clsReports.GetWeeklyRpt->" & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Adds totals for an inclusive date range and a given type to the ByRef values, doing the
    ''' counting and summing in the database. Its parameters shadow the class fields, and it uses
    ''' neither LimitByDate nor the extra criteria.
    ''' </summary>
    Public Sub GetPartialWeekTotals(ByVal dtBegin As Date, ByVal dtEnd As Date, ByVal iExTypeID As Integer, _
                                    ByRef fMinutes As Double, ByRef fMiles As Double, ByRef fKilometers As Double, ByRef iNumExercises As Integer)
        Try
            Dim dsData As New DataSet
            Dim iNumRuns As Integer
            Dim strSql As String

            strSql = "SELECT COUNT(master.Exercise_ID) AS CountExercise_ID, SUM(Exercise_Minutes) AS SumExercise_Minutes, SUM(Miles) AS SumMiles, SUM(Kilometers) AS SumKilometers " & _
                            "FROM Exercise_Master master, Exercise_Detail detail " & _
                            "WHERE master.Exercise_Type_ID = " & iExTypeID & " " & _
                            "AND master.Exercise_ID = detail.Exercise_ID AND Exercise_Date >= " & util.DateForWhere(dtBegin) & " AND Exercise_Date <= " & util.DateForWhere(dtEnd)
            db.ExecSQL(strSql, iNumRuns, dsData)

            ' An aggregate query with no GROUP BY returns a single row even when nothing matches,
            ' with a zero count and null sums.
            If dsData.Tables(0).Rows.Count > 0 Then
                iNumExercises += util.DsIntField(dsData.Tables(0), 0, "CountExercise_ID", 0)
                fMinutes += util.DsFltField(dsData.Tables(0), 0, "SumExercise_Minutes", 0)
                fMiles += util.DsFltField(dsData.Tables(0), 0, "SumMiles", 0)
                fKilometers += util.DsFltField(dsData.Tables(0), 0, "SumKilometers", 0)
            End If
        Catch ex As Exception
            Throw New Exception("clsReports.GetPartialWeekTotals->" & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Creates the weekly table. The pace column is named "WeekPace" or "WeekMPH"/"WeekKPH", and
    ''' AddRowToWeeklyRpt must build the same name.
    ''' </summary>
    Private Function BuildWeeklyRptTable() As DataTable
        Try
            Dim dtbl As DataTable
            Dim col As DataColumn

            dtbl = New DataTable("Report")

            'Add Column definitions for all columns that will be displayed in the report
            col = New DataColumn("WeekStarting", GetType(System.String))
            dtbl.Columns.Add(col)
            col = New DataColumn("WeekTime", GetType(System.String))
            dtbl.Columns.Add(col)
            col = New DataColumn("WeekMinutes", GetType(System.String))
            dtbl.Columns.Add(col)
            If extype.Inc_Distance Then
                Dim strPace As String

                col = New DataColumn("WeekDistance", GetType(System.Double))
                dtbl.Columns.Add(col)
                If extype.Calculate_Pace Then
                    strPace = "WeekPace"
                Else
                    strPace = "Week" & IIf(user.Distance_Is_Miles, "M", "K") & "PH"
                End If
                col = New DataColumn(strPace, GetType(System.String))
                dtbl.Columns.Add(col)
            End If
            col = New DataColumn("NumExercises", GetType(System.String))
            dtbl.Columns.Add(col)

            Return dtbl
        Catch ex As Exception
            Throw New Exception("clsReports.BuildWeeklyRptTable->" & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Adds one week's totals. Pace or speed is computed from the week's total time and distance,
    ''' in the same way as the monthly summary.
    ''' </summary>
    Private Sub AddRowToWeeklyRpt(ByRef dtbl As DataTable, ByVal dtWeekStarting As Date, ByVal fMinutes As Double, ByVal fDistance As Double, _
                                    ByVal iNumExercises As Integer)
        Try
            Dim dtRow As DataRow
            Dim sTime As String
            Dim strPace As String

            dtRow = dtbl.NewRow
            sTime = util.MinutesToString(fMinutes)

            ' The week start is stored as formatted text, so this column sorts as text rather than
            ' as a date.
            dtRow("WeekStarting") = Format(dtWeekStarting, "dd-MMM-yyyy")
            dtRow("WeekTime") = sTime
            dtRow("WeekMinutes") = fMinutes
            dtRow("NumExercises") = iNumExercises
            If extype.Inc_Distance Then
                dtRow("WeekDistance") = fDistance
                If extype.Calculate_Pace Then
                    dtRow("WeekPace") = util.GetPace(sTime, fDistance)
                Else
                    strPace = "Week" & IIf(user.Distance_Is_Miles, "M", "K") & "PH"
                    dtRow(strPace) = util.GetMPH(sTime, fDistance)
                End If
            End If
            dtbl.Rows.Add(dtRow)
        Catch ex As Exception
            Throw New Exception("clsReports.AddRowToWeeklyRpt->" & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns an inclusive BETWEEN clause on the class-level BeginDate and EndDate when
    ''' LimitByDate is on, and an empty string otherwise. The leading AND and trailing space let
    ''' callers splice it anywhere after the first WHERE condition.
    ''' </summary>
    Private Function GetDateWhereStr() As String
        Try
            Dim strRetVal As String = ""

            If bLimitByDate Then
                strRetVal = "AND Exercise_Date BETWEEN " & util.DateForWhere(dtBegin) & " AND " _
                            & util.DateForWhere(dtEnd) & " "
            End If

            Return strRetVal
        Catch ex As Exception
            Throw New Exception("clsReports.GetDateWhereStr->" & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Normalises a comma-separated list of IDs before it is placed in an IN clause. Each piece is
    ''' trimmed, parsed as an integer and written back in invariant form, so " 3, 12 ,7" becomes
    ''' "3,12,7". An empty piece or non-numeric text throws a FormatException, and an empty input
    ''' fails the same way because it splits into one empty piece.
    ''' </summary>
    Private Function IntegerListForWhere(ByVal sIDs As String) As String
        Dim parts() As String = sIDs.Split(","c)
        Dim i As Integer

        For i = 0 To parts.Length - 1
            parts(i) = Integer.Parse(parts(i).Trim(), Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)
        Next i

        Return String.Join(",", parts)
    End Function
    ''' <summary>
    ''' Lists the equipment for the configured type and attaches lifetime minute and time totals,
    ''' plus distance totals for distance types. Each total comes from one SUM query per equipment
    ''' item.
    ''' </summary>
    Public Function GetEquipmentRpt(ByVal bOnlyGetActive As Boolean) As DataTable
        Try
            Dim dsExData As New DataSet
            Dim dsAllEqData As DataSet
            Dim equip As clsEquipment
            Dim i, iID, iNumRuns As Integer
            Dim sSQL As String

            equip = New clsEquipment
            dsAllEqData = New DataSet

            If iExTypeID <> -1 Then
                equip.Exercise_Type_ID = iExTypeID
                ' The equipment rows come from clsEquipment, and the calculated columns are then
                ' added to that returned table.
                dsAllEqData = equip.GetAllEquipment(bOnlyGetActive, False)

                'Add Calculated Columns to the DataSet.  These columns will be Dysplayed in the Report But are not
                'part of the DB.  They are totals of the exercise_minutes, miles, and kilometers for a given Equipment ID
                dsAllEqData.Tables(0).Columns.Add("Exercise_Time")
                dsAllEqData.Tables(0).Columns.Add("Exercise_Minutes")
                If extype.Inc_Distance Then
                    dsAllEqData.Tables(0).Columns.Add("Miles")
                    dsAllEqData.Tables(0).Columns.Add("Kilometers")

                    'Loop through the DataSet of Equipment for this Exercise Type and add the data to the 
                    'Calculated Columns
                    For i = 0 To dsAllEqData.Tables(0).Rows.Count - 1
                        iID = util.DsIntField(dsAllEqData.Tables(0), i, "Equipment_ID", 0)
                        ' The sums cover every exercise recorded with this equipment. No type,
                        ' date or extra-criteria filter is applied.
                        sSQL = "SELECT SUM(Miles) AS MilesSum, SUM(Kilometers) AS KilometersSum, SUM(Exercise_Minutes) AS MinutesSum " _
                                    & "FROM Exercise_Master master, Exercise_Detail detail " _
                                    & "WHERE master.Exercise_ID = detail.Exercise_ID AND detail.Equipment_ID = " & iID
                        db.ExecSQL(sSQL, iNumRuns, dsExData)

                        ' A count above zero means the aggregate row came back, so its sums can be
                        ' copied into the equipment row. Otherwise the calculated cells stay
                        ' empty.
                        If iNumRuns > 0 Then
                            'Add the Values to the Calculated Columns of the DataSet
                            dsAllEqData.Tables(0).Rows(i)("Miles") = util.DsFltField(dsExData.Tables(0), 0, "MilesSum", 0)
                            dsAllEqData.Tables(0).Rows(i)("Kilometers") = util.DsFltField(dsExData.Tables(0), 0, "KilometersSum", 0)
                            dsAllEqData.Tables(0).Rows(i)("Exercise_Minutes") = util.DsFltField(dsExData.Tables(0), 0, "MinutesSum", 0)
                            dsAllEqData.Tables(0).Rows(i)("Exercise_Time") = util.MinutesToString(util.DsFltField(dsExData.Tables(0), 0, "MinutesSum", 0))
                        End If
                    Next i
                Else
                    For i = 0 To dsAllEqData.Tables(0).Rows.Count - 1
                        iID = util.DsIntField(dsAllEqData.Tables(0), i, "Equipment_ID", 0)
                        sSQL = "SELECT SUM(Exercise_Minutes) AS MinutesSum " _
                                    & "FROM Exercise_Master master, Exercise_Detail detail " _
                                    & "WHERE master.Exercise_ID = detail.Exercise_ID AND detail.Equipment_ID = " & iID
                        db.ExecSQL(sSQL, iNumRuns, dsExData)

                        If iNumRuns > 0 Then
                            'Add the Values to the Calculated Columns of the DataSet
                            dsAllEqData.Tables(0).Rows(i)("Exercise_Minutes") = util.DsFltField(dsExData.Tables(0), 0, "MinutesSum", 0)
                            dsAllEqData.Tables(0).Rows(i)("Exercise_Time") = util.MinutesToString(util.DsFltField(dsExData.Tables(0), 0, "MinutesSum", 0))
                        End If
                    Next i
                End If
            Else
                ' The type must be set first because it decides which equipment is listed and
                ' whether distance columns are added.
                Throw New Exception("Programming Error! No Exercise Type ID passed in to class.")
            End If

            Return dsAllEqData.Tables(0)
        Catch ex As Exception
            Throw New Exception("clsReports.GetEquipmentRpt->" & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Selects the grouping used by GetGraphRptData and GetMultiGraphRptData: by month, by year,
    ''' current year only, one month name across years, a date range, or a single overall total.
    ''' </summary>
    Public Enum GraphOptions
        AllMonths
        CompareYears
        CurrentYear
        CompareMonths
        DateRange
        GrandTotal
    End Enum
    ''' <summary>
    ''' Returns chart data for the configured type as one aggregate query chosen by GraphOpt. The
    ''' dtBegin and dtEnd parameters apply only to DateRange, and sCompareMonth only to
    ''' CompareMonths. The class-level date limit and extra criteria are not used here.
    ''' </summary>
    Public Function GetGraphRptData(ByVal GraphOpt As GraphOptions, ByVal dtBegin As Date, _
                                    ByVal dtEnd As Date, Optional ByVal sCompareMonth As String = "") As DataTable
        Try
            Dim dsData As New DataSet
            Dim dsReturn As DataSet
            Dim strSql As String = ""
            Dim iNumRuns As Integer

            dsReturn = New DataSet()

            If iExTypeID <> -1 Then
                Select Case GraphOpt
                    Case GraphOptions.AllMonths
                        If extype.Inc_Distance Then
                            ' Months are grouped on YEAR*12 + MONTH - 1, a single number unique to
                            ' each month; for example, year Y and month 3 give Y*12 + 2. The label
                            ' and the year and month text are also listed in GROUP BY because
                            ' every non-aggregated expression in the SELECT must appear there.
                            ' Ordering by the numeric year and month keeps the result
                            ' chronological, which sorting the text label alone would not.
                            strSql = "SELECT Format(Exercise_Date, 'MMM') + ' ' + Format(Exercise_Date, 'yyyy') AS MonthYear, SUM(Miles) AS SumMiles, SUM(Kilometers) AS SumKilometers, SUM(Exercise_Minutes) AS SumExercise_Minutes, " & _
                                     "CInt(Format(Exercise_Date, 'yyyy')) AS ExYear, CInt(Format(Exercise_Date, 'M')) AS ExMonth, COUNT(master.Exercise_ID) AS ExerciseCount FROM Exercise_Master " & _
                                     "master, Exercise_Detail detail WHERE master.Exercise_Type_ID = " & iExTypeID & " AND master.Exercise_ID = detail.Exercise_ID " & _
                                     "GROUP BY YEAR(Exercise_Date) * 12 + MONTH(Exercise_Date) - 1, Format(Exercise_Date, 'MMM') + ' ' +  Format(Exercise_Date, 'yyyy'), " & _
                                     "Format(Exercise_Date, 'yyyy'), Format(Exercise_Date, 'M') " & _
                                     "ORDER BY CInt(Format(Exercise_Date, 'yyyy')), CInt(Format(Exercise_Date, 'M'))"
                        Else
                            strSql = "SELECT Format(Exercise_Date, 'MMM') + ' ' + Format(Exercise_Date, 'yyyy') AS MonthYear, " & _
                                     "CInt(Format(Exercise_Date, 'yyyy')) AS ExYear, CInt(Format(Exercise_Date, 'M')) AS ExMonth, SUM(Exercise_Minutes) AS SumExercise_Minutes, COUNT(master.Exercise_ID) AS ExerciseCount FROM Exercise_Master " & _
                                     "master, Exercise_Detail detail WHERE master.Exercise_Type_ID = " & iExTypeID & " AND master.Exercise_ID = detail.Exercise_ID " & _
                                     "GROUP BY YEAR(Exercise_Date) * 12 + MONTH(Exercise_Date) - 1, Format(Exercise_Date, 'MMM') + ' ' +  Format(Exercise_Date, 'yyyy'), " & _
                                     "Format(Exercise_Date, 'yyyy'), Format(Exercise_Date, 'M') " & _
                                     "ORDER BY CInt(Format(Exercise_Date, 'yyyy')), CInt(Format(Exercise_Date, 'M'))"
                        End If
                    Case GraphOptions.CompareMonths
                        If extype.Inc_Distance Then
                            strSql = "SELECT Format(Exercise_Date, 'MMM') + ' ' + Format(Exercise_Date, 'yyyy') AS MonthYear, SUM(Miles) AS SumMiles, SUM(Kilometers) AS SumKilometers, SUM(Exercise_Minutes) AS SumExercise_Minutes, " & _
                                     "CInt(Format(Exercise_Date, 'yyyy')) AS ExYear, CInt(Format(Exercise_Date, 'M')) AS ExMonth, COUNT(master.Exercise_ID) AS ExerciseCount FROM Exercise_Master " & _
                                     "master, Exercise_Detail detail WHERE master.Exercise_Type_ID = " & iExTypeID & " AND master.Exercise_ID = detail.Exercise_ID " & _
                                     "AND Format(Exercise_Date, 'MMMM') = '" & Replace(sCompareMonth, "'", "''") & "' " & _
                                     "GROUP BY YEAR(Exercise_Date) * 12 + MONTH(Exercise_Date) - 1, Format(Exercise_Date, 'MMM') + ' ' +  Format(Exercise_Date, 'yyyy'), " & _
                                     "Format(Exercise_Date, 'yyyy'), Format(Exercise_Date, 'M') " & _
                                     "ORDER BY CInt(Format(Exercise_Date, 'yyyy')), CInt(Format(Exercise_Date, 'M'))"
                        Else
                            strSql = "SELECT Format(Exercise_Date, 'MMM') + ' ' + Format(Exercise_Date, 'yyyy') AS MonthYear, SUM(Exercise_Minutes) AS SumExercise_Minutes, " & _
                                     "CInt(Format(Exercise_Date, 'yyyy')) AS ExYear, CInt(Format(Exercise_Date, 'M')) AS ExMonth, COUNT(master.Exercise_ID) AS ExerciseCount FROM Exercise_Master " & _
                                     "master, Exercise_Detail detail WHERE master.Exercise_Type_ID = " & iExTypeID & " AND master.Exercise_ID = detail.Exercise_ID " & _
                                     "AND Format(Exercise_Date, 'MMMM') = '" & Replace(sCompareMonth, "'", "''") & "' " & _
                                     "GROUP BY YEAR(Exercise_Date) * 12 + MONTH(Exercise_Date) - 1, Format(Exercise_Date, 'MMM') + ' ' +  Format(Exercise_Date, 'yyyy'), " & _
                                     "Format(Exercise_Date, 'yyyy'), Format(Exercise_Date, 'M') " & _
                                     "ORDER BY CInt(Format(Exercise_Date, 'yyyy')), CInt(Format(Exercise_Date, 'M'))"
                        End If
                    Case GraphOptions.CompareYears
                        If extype.Inc_Distance Then
                            ' Grouping on the year alone gives one row per year with its summed
                            ' distance, minutes and count.
                            strSql = "SELECT CInt(Format(Exercise_Date, 'yyyy')) AS ExYear, SUM(Miles) AS SumMiles, SUM(Kilometers) AS SumKilometers, SUM(Exercise_Minutes) AS SumExercise_Minutes, " & _
                                     "COUNT(master.Exercise_ID) AS ExerciseCount FROM Exercise_Master master, Exercise_Detail detail " & _
                                     "WHERE master.Exercise_Type_ID = " & iExTypeID & " AND master.Exercise_ID = detail.Exercise_ID " & _
                                     "GROUP BY Format(Exercise_Date, 'yyyy') " & _
                                     "ORDER BY CInt(Format(Exercise_Date, 'yyyy'))"
                        Else
                            strSql = "SELECT CInt(Format(Exercise_Date, 'yyyy')) AS ExYear, SUM(Exercise_Minutes) AS SumExercise_Minutes, " & _
                                     "COUNT(master.Exercise_ID) AS ExerciseCount FROM Exercise_Master master, Exercise_Detail detail " & _
                                     "WHERE master.Exercise_Type_ID = " & iExTypeID & " AND master.Exercise_ID = detail.Exercise_ID " & _
                                     "GROUP BY Format(Exercise_Date, 'yyyy') " & _
                                     "ORDER BY CInt(Format(Exercise_Date, 'yyyy'))"
                        End If
                    Case GraphOptions.CurrentYear
                        If extype.Inc_Distance Then
                            strSql = "SELECT Format(Exercise_Date, 'MMM') + ' ' + Format(Exercise_Date, 'yyyy') AS MonthYear, SUM(Miles) AS SumMiles, SUM(Kilometers) AS SumKilometers, SUM(Exercise_Minutes) AS SumExercise_Minutes, " & _
                                     "CInt(Format(Exercise_Date, 'yyyy')) AS ExYear, CInt(Format(Exercise_Date, 'M')) AS ExMonth, COUNT(master.Exercise_ID) AS ExerciseCount FROM Exercise_Master " & _
                                     "master, Exercise_Detail detail WHERE master.Exercise_Type_ID = " & iExTypeID & " AND master.Exercise_ID = detail.Exercise_ID " & _
                                     "AND Format(Exercise_Date, 'yyyy') = Format(Now(), 'yyyy') " & _
                                     "GROUP BY YEAR(Exercise_Date) * 12 + MONTH(Exercise_Date) - 1, Format(Exercise_Date, 'MMM') + ' ' +  Format(Exercise_Date, 'yyyy'), " & _
                                     "Format(Exercise_Date, 'yyyy'), Format(Exercise_Date, 'M') " & _
                                     "ORDER BY CInt(Format(Exercise_Date, 'yyyy')), CInt(Format(Exercise_Date, 'M'))"
                        Else
                            strSql = "SELECT Format(Exercise_Date, 'MMM') + ' ' + Format(Exercise_Date, 'yyyy') AS MonthYear, SUM(Exercise_Minutes) AS SumExercise_Minutes, " & _
                                     "CInt(Format(Exercise_Date, 'yyyy')) AS ExYear, CInt(Format(Exercise_Date, 'M')) AS ExMonth, COUNT(master.Exercise_ID) AS ExerciseCount FROM Exercise_Master " & _
                                     "master, Exercise_Detail detail WHERE master.Exercise_Type_ID = " & iExTypeID & " AND master.Exercise_ID = detail.Exercise_ID " & _
                                     "AND Format(Exercise_Date, 'yyyy') = Format(Now(), 'yyyy') " & _
                                     "GROUP BY YEAR(Exercise_Date) * 12 + MONTH(Exercise_Date) - 1, Format(Exercise_Date, 'MMM') + ' ' +  Format(Exercise_Date, 'yyyy'), " & _
                                     "Format(Exercise_Date, 'yyyy'), Format(Exercise_Date, 'M') " & _
                                     "ORDER BY CInt(Format(Exercise_Date, 'yyyy')), CInt(Format(Exercise_Date, 'M'))"
                        End If
                    Case GraphOptions.DateRange
                        If extype.Inc_Distance Then
                            strSql = "SELECT Format(Exercise_Date, 'MMM') + ' ' + Format(Exercise_Date, 'yyyy') AS MonthYear, SUM(Miles) AS SumMiles, SUM(Kilometers) AS SumKilometers, SUM(Exercise_Minutes) AS SumExercise_Minutes, " & _
                                    "CInt(Format(Exercise_Date, 'yyyy')) AS ExYear, CInt(Format(Exercise_Date, 'M')) AS ExMonth, COUNT(master.Exercise_ID) AS ExerciseCount FROM Exercise_Master " & _
                                    "master, Exercise_Detail detail WHERE master.Exercise_Type_ID = " & iExTypeID & " AND master.Exercise_ID = detail.Exercise_ID " & _
                                    "AND Exercise_Date BETWEEN " & util.DateForWhere(dtBegin) & " AND " & util.DateForWhere(dtEnd) & " " & _
                                    "GROUP BY YEAR(Exercise_Date) * 12 + MONTH(Exercise_Date) - 1, Format(Exercise_Date, 'MMM') + ' ' +  Format(Exercise_Date, 'yyyy'), " & _
                                    "Format(Exercise_Date, 'yyyy'), Format(Exercise_Date, 'M') " & _
                                    "ORDER BY CInt(Format(Exercise_Date, 'yyyy')), CInt(Format(Exercise_Date, 'M'))"
                        Else
                            strSql = "SELECT Format(Exercise_Date, 'MMM') + ' ' + Format(Exercise_Date, 'yyyy') AS MonthYear, SUM(Exercise_Minutes) AS SumExercise_Minutes, " & _
                                    "CInt(Format(Exercise_Date, 'yyyy')) AS ExYear, CInt(Format(Exercise_Date, 'M')) AS ExMonth, COUNT(master.Exercise_ID) AS ExerciseCount FROM Exercise_Master " & _
                                    "master, Exercise_Detail detail WHERE master.Exercise_Type_ID = " & iExTypeID & " AND master.Exercise_ID = detail.Exercise_ID " & _
                                    "AND Exercise_Date BETWEEN " & util.DateForWhere(dtBegin) & " AND " & util.DateForWhere(dtEnd) & " " & _
                                    "GROUP BY YEAR(Exercise_Date) * 12 + MONTH(Exercise_Date) - 1, Format(Exercise_Date, 'MMM') + ' ' +  Format(Exercise_Date, 'yyyy'), " & _
                                    "Format(Exercise_Date, 'yyyy'), Format(Exercise_Date, 'M') " & _
                                    "ORDER BY CInt(Format(Exercise_Date, 'yyyy')), CInt(Format(Exercise_Date, 'M'))"
                        End If
                    Case GraphOptions.GrandTotal
                        If extype.Inc_Distance Then
                            ' With no GROUP BY, this returns a single row totalling every exercise
                            ' of the type.
                            strSql = "SELECT SUM(Miles) AS SumMiles, SUM(Kilometers) AS SumKilometers, SUM(Exercise_Minutes) AS SumExercise_Minutes, " & _
                                    "COUNT(master.Exercise_ID) AS ExerciseCount FROM Exercise_Master master, Exercise_Detail detail " & _
                                    "WHERE master.Exercise_Type_ID = " & iExTypeID & " AND master.Exercise_ID = detail.Exercise_ID"
                        Else
                            strSql = "SELECT SUM(Exercise_Minutes) AS SumExercise_Minutes, COUNT(master.Exercise_ID) AS ExerciseCount " & _
                                    "FROM Exercise_Master master, Exercise_Detail detail WHERE master.Exercise_Type_ID = " & iExTypeID & " " & _
                                    "AND master.Exercise_ID = detail.Exercise_ID"
                        End If
                End Select
            Else
                Throw New Exception("Programming Error! No Exercise Type ID passed in to class.")
            End If

            ' All six options set strSql, so the query chosen above runs here.
            db.ExecSQL(strSql, iNumRuns, dsReturn)

            Return dsReturn.Tables(0)
        Catch ex As Exception
            Throw New Exception("clsReports.GetGraphRptData->" & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Same groupings as GetGraphRptData, but for several types at once. Each group is also split
    ''' by the type's name, so every row is one type within one period. Only minutes and counts are
    ''' summed, and the query joins Exercise_Types rather than Exercise_Detail.
    ''' </summary>
    Public Function GetMultiGraphRptData(ByVal GraphOpt As GraphOptions, ByVal sExTypeIDs As String, ByVal dtBegin As Date, _
                                ByVal dtEnd As Date, Optional ByVal sCompareMonth As String = "") As DataTable
        Try
            ' The ID list is normalised to plain integers before it is placed inside IN ( ).
            sExTypeIDs = IntegerListForWhere(sExTypeIDs)
            Dim dsData As New DataSet
            Dim dsReturn As DataSet
            Dim strSql As String = ""
            Dim iNumRuns As Integer

            dsReturn = New DataSet()

            ' The queries are built only when the object's own Exercise_Type_ID has been set, even
            ' though the types queried come from sExTypeIDs.
            If iExTypeID <> -1 Then
                Select Case GraphOpt
                    Case GraphOptions.AllMonths
                        strSql = "SELECT Format(Exercise_Date, 'MMM') + ' ' + Format(Exercise_Date, 'yyyy') AS MonthYear, SUM(Exercise_Minutes) AS SumExercise_Minutes, " & _
                                 "CInt(Format(Exercise_Date, 'yyyy')) AS ExYear, CInt(Format(Exercise_Date, 'M')) AS ExMonth, Exercise_Type, COUNT(Exercise_ID) AS ExerciseCount FROM Exercise_Master " & _
                                 "master, Exercise_Types extype WHERE master.Exercise_Type_ID IN (" & sExTypeIDs & ") AND master.Exercise_Type_ID = extype.Exercise_Type_ID " & _
                                 "GROUP BY YEAR(Exercise_Date) * 12 + MONTH(Exercise_Date) - 1, Format(Exercise_Date, 'MMM') + ' ' +  Format(Exercise_Date, 'yyyy'), " & _
                                 "Format(Exercise_Date, 'yyyy'), Format(Exercise_Date, 'M'), Exercise_Type " & _
                                 "ORDER BY CInt(Format(Exercise_Date, 'yyyy')), CInt(Format(Exercise_Date, 'M'))"
                    Case GraphOptions.CompareMonths
                        strSql = "SELECT Format(Exercise_Date, 'MMM') + ' ' + Format(Exercise_Date, 'yyyy') AS MonthYear, SUM(Exercise_Minutes) AS SumExercise_Minutes, " & _
                                 "CInt(Format(Exercise_Date, 'yyyy')) AS ExYear, CInt(Format(Exercise_Date, 'M')) AS ExMonth, Exercise_Type, COUNT(Exercise_ID) AS ExerciseCount FROM Exercise_Master " & _
                                 "master, Exercise_Types extype WHERE master.Exercise_Type_ID IN (" & sExTypeIDs & ") AND master.Exercise_Type_ID = extype.Exercise_Type_ID " & _
                                 "AND Format(Exercise_Date, 'MMMM') = '" & Replace(sCompareMonth, "'", "''") & "' " & _
                                 "GROUP BY YEAR(Exercise_Date) * 12 + MONTH(Exercise_Date) - 1, Format(Exercise_Date, 'MMM') + ' ' +  Format(Exercise_Date, 'yyyy'), " & _
                                 "Format(Exercise_Date, 'yyyy'), Format(Exercise_Date, 'M'), Exercise_Type " & _
                                 "ORDER BY CInt(Format(Exercise_Date, 'yyyy')), CInt(Format(Exercise_Date, 'M'))"
                    Case GraphOptions.CompareYears
                        strSql = "SELECT CInt(Format(Exercise_Date, 'yyyy')) AS ExYear, SUM(Exercise_Minutes) AS SumExercise_Minutes, " & _
                                 "Exercise_Type, COUNT(Exercise_ID) AS ExerciseCount FROM Exercise_Master master, Exercise_Types extype " & _
                                 "WHERE master.Exercise_Type_ID IN (" & sExTypeIDs & ") AND master.Exercise_Type_ID = extype.Exercise_Type_ID " & _
                                 "GROUP BY Format(Exercise_Date, 'yyyy'), Exercise_Type " & _
                                 "ORDER BY CInt(Format(Exercise_Date, 'yyyy'))"
                    Case GraphOptions.CurrentYear
                        strSql = "SELECT Format(Exercise_Date, 'MMM') + ' ' + Format(Exercise_Date, 'yyyy') AS MonthYear, SUM(Exercise_Minutes) AS SumExercise_Minutes, " & _
                                 "CInt(Format(Exercise_Date, 'yyyy')) AS ExYear, CInt(Format(Exercise_Date, 'M')) AS ExMonth, Exercise_Type, COUNT(Exercise_ID) AS ExerciseCount FROM Exercise_Master " & _
                                 "master, Exercise_Types extype WHERE master.Exercise_Type_ID IN (" & sExTypeIDs & ") AND master.Exercise_Type_ID = extype.Exercise_Type_ID " & _
                                 "AND Format(Exercise_Date, 'yyyy') = Format(Now(), 'yyyy') " & _
                                 "GROUP BY YEAR(Exercise_Date) * 12 + MONTH(Exercise_Date) - 1, Format(Exercise_Date, 'MMM') + ' ' +  Format(Exercise_Date, 'yyyy'), " & _
                                 "Format(Exercise_Date, 'yyyy'), Format(Exercise_Date, 'M'), Exercise_Type " & _
                                 "ORDER BY CInt(Format(Exercise_Date, 'yyyy')), CInt(Format(Exercise_Date, 'M'))"
                    Case GraphOptions.DateRange
                        strSql = "SELECT Format(Exercise_Date, 'MMM') + ' ' + Format(Exercise_Date, 'yyyy') AS MonthYear, SUM(Exercise_Minutes) AS SumExercise_Minutes, " & _
                                "CInt(Format(Exercise_Date, 'yyyy')) AS ExYear, CInt(Format(Exercise_Date, 'M')) AS ExMonth, Exercise_Type, COUNT(Exercise_ID) AS ExerciseCount FROM Exercise_Master " & _
                                "master, Exercise_Types extype WHERE master.Exercise_Type_ID IN (" & sExTypeIDs & ") AND master.Exercise_Type_ID = extype.Exercise_Type_ID " & _
                                "AND Exercise_Date BETWEEN " & util.DateForWhere(dtBegin) & " AND " & util.DateForWhere(dtEnd) & " " & _
                                "GROUP BY YEAR(Exercise_Date) * 12 + MONTH(Exercise_Date) - 1, Format(Exercise_Date, 'MMM') + ' ' +  Format(Exercise_Date, 'yyyy'), " & _
                                "Format(Exercise_Date, 'yyyy'), Format(Exercise_Date, 'M'), Exercise_Type " & _
                                "ORDER BY CInt(Format(Exercise_Date, 'yyyy')), CInt(Format(Exercise_Date, 'M'))"
                    Case GraphOptions.GrandTotal
                        ' Returns one row per type with its lifetime minutes and count.
                        strSql = "SELECT SUM(Exercise_Minutes) AS SumExercise_Minutes, Exercise_Type, COUNT(Exercise_ID) AS ExerciseCount " & _
                                 "FROM Exercise_Master master, Exercise_Types extype " & _
                                 "WHERE master.Exercise_Type_ID IN (" & sExTypeIDs & ") AND master.Exercise_Type_ID = extype.Exercise_Type_ID " & _
                                 "GROUP BY Exercise_Type"
                End Select
            End If

            db.ExecSQL(strSql, iNumRuns, dsReturn)

            Return dsReturn.Tables(0)
        Catch ex As Exception
            Throw New Exception("clsReports.GetMultiGraphRptData->" & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns each distinct month that has any exercise, of any type and any user, labelled as
    ''' short month name and year, in chronological order. The whole DataSet is returned rather than
    ''' just its first table.
    ''' </summary>
    Public Function GetAllMonthsFromDB() As DataSet
        Try
            Dim strSql As String = ""
            Dim dsReturn As DataSet
            Dim iNumRuns As Integer

            dsReturn = New DataSet()
            ' DISTINCT applies to all three selected columns. The label is fixed by the year and
            ' month, so each month still appears once.
            strSql = "SELECT DISTINCT(Format(Exercise_Date, 'MMM') + ' ' + Format(Exercise_Date, 'yyyy')) AS MonthYear, CInt(Format(Exercise_Date, 'yyyy')) AS ExYear, " & _
                     "CInt(Format(Exercise_Date, 'M')) AS ExMonth FROM Exercise_Master ORDER BY CInt(Format(Exercise_Date, 'yyyy')), CInt(Format(Exercise_Date, 'M'))"

            db.ExecSQL(strSql, iNumRuns, dsReturn)
            Return dsReturn
        Catch ex As Exception
            Throw New Exception("clsReports.GetAllMonthsFromDB->" & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Counts every row in Exercise_Master, with no type, user or date filter.
    ''' </summary>
    Public Function GetExerciseCount() As Integer
        Try
            Dim sCount As String = "0"
            Dim strSql As String

            strSql = "SELECT COUNT(*) FROM Exercise_Master"
            db.ExecScalarSQL(strSql, sCount)

            ' The scalar comes back as text and is converted to Integer. The "0" starting value
            ' stands if ExecScalarSQL leaves the string unchanged.
            Return CType(sCount, Integer)
        Catch ex As Exception
            Throw New Exception("clsReports.GetExerciseCount->" & ex.Message, ex)
        End Try
    End Function

#Region "Properties"
    ''' <summary>
    ''' Stores the ID and immediately loads the user record. Reports that read Distance_Is_Miles
    ''' depend on this load, so set it before running them.
    ''' </summary>
    Public WriteOnly Property User_ID() As Integer
        Set(ByVal myValue As Integer)
            iUserID = myValue
            user.User_ID = iUserID
            user.GetUser()
        End Set
    End Property
    ''' <summary>
    ''' Stores the ID and loads the exercise type. Every report reads the loaded flags, so changing
    ''' the type ID also changes column layouts and query shapes for later calls.
    ''' </summary>
    Public WriteOnly Property Exercise_Type_ID() As Integer
        Set(ByVal myValue As Integer)
            Try
                iExTypeID = myValue
                extype.Exercise_Type_ID = iExTypeID
                extype.GetExerciseType()
            Catch ex As Exception
                Throw New Exception("clsReports.Set_Exercise_Type_ID->" & ex.Message, ex)
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Turns the BeginDate/EndDate clause from GetDateWhereStr on or off. It has no effect on
    ''' queries that do not call GetDateWhereStr.
    ''' </summary>
    Public WriteOnly Property LimitByDate() As Boolean
        Set(ByVal myValue As Boolean)
            bLimitByDate = myValue
        End Set
    End Property
    ''' <summary>
    ''' Start of the inclusive range used by GetDateWhereStr when LimitByDate is on.
    ''' </summary>
    Public WriteOnly Property BeginDate() As Date
        Set(ByVal myValue As Date)
            dtBegin = myValue
        End Set
    End Property
    ''' <summary>
    ''' End of the inclusive range used by GetDateWhereStr when LimitByDate is on.
    ''' </summary>
    Public WriteOnly Property EndDate() As Date
        Set(ByVal myValue As Date)
            dtEnd = myValue
        End Set
    End Property
    ''' <summary>
    ''' Appended verbatim to several WHERE clauses. It must start with "AND " and end with a space.
    ''' </summary>
    Public WriteOnly Property ExtraQueryCriteria() As String
        Set(ByVal myValue As String)
            sExtraQueryCrit = myValue
        End Set
    End Property
#End Region
End Class
