' Keeps one weight entry (date, pounds, kilograms and the ids) in private fields and turns it into
' SQL against the User_Weight table through clsDataAccess, with clsUtilityLib formatting the
' values. Callers set properties first and then call a method. InsertWeight needs User_ID and
' returns the new id. UpdateWeight, DeleteWeight and GetWeightRecord need Weight_ID.
' GetWeightForUser needs User_ID, and RptBeginDate and RptEndDate when a date range is asked for.
' Every method rethrows errors with its class and method name put before the message, and keeps
' the original as the inner exception.
Option Strict On
Option Explicit On 

Public Class clsWeight

    Private iUserID As Integer
    Private iWeightID As Integer

    Private dtWeightDate As Date
    Private dPounds As Double
    Private dKilograms As Double

    Private util As clsUtilityLib
    Private db As clsDataAccess

    'RptBeginDate and RptEndDate needed for reports
    Private dtRptBegin As Date
    Private dtRptEnd As Date

    Public Sub New()

        Try

            db = New clsDataAccess
            util = New clsUtilityLib
            ' -1 marks an id as unset, and UpdateWeight, DeleteWeight, GetWeightRecord and
            ' GetWeightForUser run no SQL while their id is still -1.
            iUserID = -1
            iWeightID = -1

        Catch ex As Exception

            Throw New Exception("clsWeight.New->" & ex.Message, ex)

        End Try

    End Sub

    Public Function InsertWeight() As Integer

        Try

            Dim iRows As Integer
            Dim sSQL As String
            Dim sTemp As String = ""

            ' The date goes through FormatDate inside quotes and each weight through NumberOrNull.
            ' The user id is joined in as it stands, so User_ID must be set before this call.
            sSQL = "INSERT INTO User_Weight (Weight_Date, Pounds, Kilograms, User_ID) VALUES " & _
            "('" & util.FormatDate(dtWeightDate) & "', " & util.NumberOrNull(dPounds) & ", " & util.NumberOrNull(dKilograms) & ", " & iUserID & ")"
            db.ExecSQL(sSQL, iRows)

            If iRows > 0 Then

                'Get the new Weight ID for the calling code
                sSQL = "SELECT MAX(Weight_ID) FROM User_Weight WHERE User_ID = " & iUserID
                ' The returned ID is the highest Weight_ID among this user's rows.
                db.ExecScalarSQL(sSQL, sTemp)

            End If

            ' If no row was inserted, sTemp stays empty and CInt throws, which the Catch rewraps,
            ' so the caller gets an exception instead of an id.
            Return CInt(sTemp)

        Catch ex As Exception

            Throw New Exception("clsWeight.InsertWeight->" & ex.Message, ex)

        End Try

    End Function

    Public Function UpdateWeight() As Boolean

        Try

            Dim iRows As Integer
            Dim sSQL As String

            iRows = 0
            ' With Weight_ID unset, no statement runs, iRows stays 0 and the result is False.
            If iWeightID <> -1 Then
                sSQL = "UPDATE User_Weight SET Weight_Date = '" & util.FormatDate(dtWeightDate) & _
                "', Pounds = " & util.NumberOrNull(dPounds) & ", Kilograms = " & util.NumberOrNull(dKilograms) & " WHERE Weight_ID = " & iWeightID
                db.ExecSQL(sSQL, iRows)
            End If
            ' False also covers a Weight_ID that matches no row, because then zero rows change.
            UpdateWeight = (iRows <> 0)

        Catch ex As Exception

            Throw New Exception("clsWeight.UpdateWeight->" & ex.Message, ex)

        End Try

    End Function

    Public Function DeleteWeight() As Boolean

        Try

            Dim iRows As Integer
            Dim sSQL As String

            iRows = 0
            ' Same guard as UpdateWeight: an unset Weight_ID returns False without touching the
            ' database.
            If iWeightID <> -1 Then
                sSQL = "DELETE FROM User_Weight WHERE Weight_ID = " & iWeightID
                db.ExecSQL(sSQL, iRows)
            End If
            DeleteWeight = (iRows <> 0)

        Catch ex As Exception

            Throw New Exception("clsWeight.DeleteWeight->" & ex.Message, ex)

        End Try

    End Function

    Public Sub GetWeightRecord()

        Try

            Dim sSQL As String
            Dim iRows As Integer
            Dim ds As DataSet

            iRows = 0
            ds = New DataSet

            ' When Weight_ID is unset or no row matches, nothing is loaded and the date and weight
            ' fields keep whatever values they held before.
            If iWeightID <> -1 Then
                sSQL = "SELECT Weight_Date, Pounds, Kilograms FROM User_Weight WHERE Weight_ID = " & iWeightID
                db.ExecSQL(sSQL, iRows, ds)

                If iRows > 0 Then
                    ' Only the first row of the first table is read. The date text is wrapped in #
                    ' signs before CDate converts it.
                    dtWeightDate = CDate("#" & util.DsStrField(ds.Tables(0), 0, "Weight_Date", False) & "#")
                    dPounds = util.DsFltField(ds.Tables(0), 0, "Pounds")
                    dKilograms = util.DsFltField(ds.Tables(0), 0, "Kilograms")
                End If
            End If

        Catch ex As Exception

            Throw New Exception("clsWeight.GetWeightRecord->" & ex.Message, ex)

        End Try

    End Sub

    Public Function GetWeightForUser(ByVal bUseDateRange As Boolean) As DataSet

        Try

            Dim iRows As Integer
            Dim sSQL As String
            Dim sBegin As String = ""
            Dim ds As DataSet

            iRows = 0
            ds = New DataSet

            If bUseDateRange Then
                ' sBegin ends with a space so that it fits between the user filter and ORDER BY,
                ' and when left empty it adds nothing. BETWEEN includes both report dates.
                sBegin = "AND Weight_Date BETWEEN " & util.DateForWhere(dtRptBegin) & _
                " AND " & util.DateForWhere(dtRptEnd) & " "
            End If

            ' With User_ID unset, the DataSet is returned with no tables in it.
            If iUserID <> -1 Then
                sSQL = "SELECT Weight_ID, Weight_Date, Pounds, Kilograms FROM User_Weight WHERE " & _
                "User_ID = " & iUserID & " " & sBegin & "ORDER BY Weight_Date"
                db.ExecSQL(sSQL, iRows, ds)
            End If

            Return ds

        Catch ex As Exception

            Throw New Exception("clsWeight.GetWeightForUser->" & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' The id and report-date properties are write-only because they only feed the WHERE clauses.
    ''' </summary>
    Public WriteOnly Property User_ID() As Integer
        Set(ByVal value As Integer)
            iUserID = value
        End Set
    End Property

    ''' <summary>
    ''' The value is converted with CInt, so a numeric value or numeric string from a data row
    ''' works. Nothing converts to 0, not to the unset marker -1.
    ''' </summary>
    Public WriteOnly Property Weight_ID() As Object
        Set(ByVal value As Object)
            iWeightID = CInt(value)
        End Set
    End Property

    Public Property Weight_Date() As Date
        Get
            Return dtWeightDate
        End Get
        Set(ByVal value As Date)
            dtWeightDate = value
        End Set
    End Property

    Public Property Pounds() As Double
        Get
            Return dPounds
        End Get
        Set(ByVal value As Double)
            dPounds = value
        End Set
    End Property

    Public Property Kilograms() As Double
        Get
            Return dKilograms
        End Get
        Set(ByVal value As Double)
            dKilograms = value
        End Set
    End Property

    Public WriteOnly Property RptBeginDate() As Date
        Set(ByVal value As Date)
            dtRptBegin = value
        End Set
    End Property

    Public WriteOnly Property RptEndDate() As Date
        Set(ByVal value As Date)
            dtRptEnd = value
        End Set
    End Property

End Class
