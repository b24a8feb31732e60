' Creates, loads and updates rows of the Users table, keeping one user's fields in private
' variables that are exposed through properties. InsertUser writes the current name and unit flags
' as a new active user, takes the highest User_ID as the new key, and seeds default exercise types
' for it. If seeding fails, the failure goes to the error handler and a user notification instead
' of being thrown. GetUser fills the fields from the row for User_ID, while IsDistMiles and
' IsWeightPounds read single flags straight from the table. UpdateUsers writes back the rows of a
' caller's DataTable, and GetUsers lists users by Sort_Order.
Option Explicit On

Public Class clsUsers
    Private iUserID As Integer
    Private sUserName As String
    Private bDistIsMiles As Boolean
    Private bWeightIsPounds As Boolean
    Private iSortOrder As Integer
    Private bIsActive As Boolean
    Private db As clsDataAccess
    Private util As clsUtilityLib

    Public Sub New()
        Try
            db = New clsDataAccess
            util = New clsUtilityLib
        Catch ex As Exception
            Throw New Exception("clsUsers.New->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the new user's ID. The name and the two unit flags must be set beforehand, and
    ''' Is_Active is always written as true.
    ''' </summary>
    Public Function InsertUser() As Integer
        Try
            Dim sSQL, sMaxNum, sMaxID As String
            Dim iRows As Integer
            Dim exTyp As clsExercise_Types
            sMaxID = ""
            sMaxNum = ""
            exTyp = New clsExercise_Types
            sSQL = "SELECT COUNT(*) FROM Users"
            db.ExecScalarSQL(sSQL, sMaxNum)
            ' The new user's sort position is the current row count plus one. For example, with 4
            ' users, COUNT returns "4", which becomes 4.0 through CDbl and then sort order 5. An
            ' empty result gives 1.
            If sMaxNum = "" Then
                iSortOrder = 1
            Else
                iSortOrder = CInt(CDbl(sMaxNum) + 1)
            End If
            sSQL = "INSERT INTO Users (User_Name, Distance_Is_Miles, Weight_Is_Pounds, Sort_Order, Is_Active) VALUES (" & util.StrOrNull(sUserName, True, True) & ", " & _
                util.BoolValue(bDistIsMiles) & ", " & util.BoolValue(bWeightIsPounds) & ", " & iSortOrder & ", " & util.BoolValue(True) & ")"
            db.ExecSQL(sSQL, iRows, Nothing)
            If iRows > 0 Then
                ' The largest User_ID is taken as the ID of the row just inserted.
                sSQL = "SELECT MAX(User_ID) FROM Users"
                db.ExecScalarSQL(sSQL, sMaxID)
                ' This inner handler keeps the inserted user even if seeding fails, so InsertUser
                ' still returns the new ID after the notification is shown.
                Try
                    exTyp.User_ID = CInt(sMaxID)
                    exTyp.InsertDefaultExerciseTypes()
                Catch ex As Exception
                    Dim clsNtfy As clsNotify
                    clsNtfy = New clsNotify
                    Dim clsErrHnd As New clsErrorHandler
                    clsNtfy.ErrorNotification("Could not insert default Exercise Types for User.", CStr(clsErrHnd.InsertError("clsUsers.InsertUser->" & ex.Message)), "Program Error")
                End Try

            End If
            ' If the insert affected no rows, sMaxID is still an empty string, CInt throws, and
            ' the outer handler rewraps the error.
            Return CInt(sMaxID)
        Catch ex As Exception
            Throw New Exception("clsUsers.InsertUser->" & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Issues one UPDATE per table row, matched by that row's User_ID, with 0 as the fallback
    ''' argument for integer fields. A Nothing table performs no updates, and the method returns
    ''' True whenever no exception occurs.
    ''' </summary>
    Public Function UpdateUsers(ByVal dtblUsers As DataTable) As Boolean
        Try
            Dim iRows As Integer = 0
            Dim sSQL As String
            Dim i As Integer
            If Not dtblUsers Is Nothing Then
                For i = 0 To dtblUsers.Rows.Count - 1
                    ' The name is quoted by hand, with AddApostrophe applied to the text, instead
                    ' of going through StrOrNull as the other statements do.
                    sSQL = "UPDATE Users SET User_Name = '" & util.AddApostrophe(util.DsStrField(dtblUsers, i, "User_Name", False, Nothing)) & _
                        "', Distance_Is_Miles = " & CStr(util.DsIntField(dtblUsers, i, "Distance_Is_Miles", 0)) & _
                        ", Weight_Is_Pounds = " & CStr(util.DsIntField(dtblUsers, i, "Weight_Is_Pounds", 0)) & _
                        ", Sort_Order = " & CStr(util.DsIntField(dtblUsers, i, "Sort_Order", 0)) & _
                        ", Is_Active = " & CStr(util.DsIntField(dtblUsers, i, "Is_Active", 0)) & _
                        " WHERE User_ID = " & CStr(util.DsIntField(dtblUsers, i, "User_ID", 0))
                    db.ExecSQL(sSQL, iRows, Nothing)
                Next
            End If
            Return True
        Catch ex As Exception
            Throw New Exception("clsUsers.UpdateUsers->" & ex.Message, ex)
        End Try
    End Function

    Public Function GetUsers(Optional ByVal bOnlyGetActive As Boolean = True) As DataSet
        Try
            Dim ds As New DataSet
            Dim iRows As Integer
            Dim sWhere As String = ""
            If bOnlyGetActive Then
                ' Keeps every row whose Is_Active value differs from the stored form of false, so
                ' only inactive users are excluded.
                sWhere = "WHERE Is_Active <> " & CStr(util.BoolValue(False)) & " "
            End If
            ' Rows come back sorted by Sort_Order in the DataSet's first table, which GetUser also
            ' reads from.
            Dim sSQL As String = "SELECT User_ID, User_Name, Distance_Is_Miles, Weight_Is_Pounds, Sort_Order, Is_Active FROM Users " & sWhere & "ORDER BY Sort_Order ASC"
            db.ExecSQL(sSQL, iRows, ds)
            Return ds
        Catch ex As Exception
            Throw New Exception("clsUsers.GetUsers->" & ex.Message, ex)
        End Try
    End Function

    Public Sub GetUser()
        Try
            Dim ds As New DataSet
            Dim iRows As Integer
            Dim sSQL As String = "SELECT User_ID, User_Name, Distance_Is_Miles, Weight_Is_Pounds, Sort_Order, Is_Active FROM Users WHERE User_ID = " & CStr(iUserID)
            db.ExecSQL(sSQL, iRows, ds)
            ' The fields are filled only when a row is found; otherwise they keep whatever values
            ' they held before.
            If iRows > 0 Then
                sUserName = util.DsStrField(ds.Tables(0), 0, "User_Name", False, Nothing)
                ' The integer flag is turned into text, then into "True" or "False" by
                ' BoolToString, so that CBool can parse it.
                bDistIsMiles = CBool(util.BoolToString(CStr(util.DsIntField(ds.Tables(0), 0, "Distance_Is_Miles", 0)), "True", "False"))
                bWeightIsPounds = CBool(util.BoolToString(CStr(util.DsIntField(ds.Tables(0), 0, "Weight_Is_Pounds", 0)), "True", "False"))
                iSortOrder = util.DsIntField(ds.Tables(0), 0, "Sort_Order", 0)
                bIsActive = CBool(util.BoolToString(CStr(util.DsIntField(ds.Tables(0), 0, "Is_Active", 0)), "True", "False"))
            End If
        Catch ex As Exception
            Throw New Exception("clsUsers.GetUser->" & ex.Message, ex)
        End Try
    End Sub

    Public Function UserExists() As Boolean
        Try
            Dim sUserNm As String
            Dim sSQL As String
            sUserNm = ""
            ' Matches on the current User_Name only, so User_Name must be set before calling. Any
            ' returned non-empty name counts as existing.
            sSQL = "SELECT User_Name FROM Users WHERE User_Name = '" & util.AddApostrophe(sUserName) & "'"
            db.ExecScalarSQL(sSQL, sUserNm)
            Return (sUserNm <> "")
        Catch ex As Exception
            Throw New Exception("clsUsers.DoesUserExist->" & ex.Message, ex)
        End Try
    End Function

    Public Function IsDistMiles() As Boolean
        Try
            Dim sDistMiles As String
            Dim sSQL As String
            sDistMiles = ""
            ' Reads the flag from the database instead of the cached field, so GetUser need not be
            ' called first, but User_ID must be set.
            sSQL = "SELECT Distance_Is_Miles FROM Users WHERE User_ID = " & CStr(iUserID)
            db.ExecScalarSQL(sSQL, sDistMiles)
            Return CBool(util.BoolToString(sDistMiles, "true", "false"))
        Catch ex As Exception
            Throw New Exception("clsUsers.IsDistMiles->" & ex.Message, ex)
        End Try
    End Function

    Public Function IsWeightPounds() As Boolean
        Try
            Dim sWeightPounds As String
            Dim sSQL As String
            sWeightPounds = ""
            ' Like IsDistMiles, the stored value is mapped to "true" or "false" by BoolToString
            ' before CBool parses it.
            sSQL = "SELECT Weight_Is_Pounds FROM Users WHERE User_ID = " & CStr(iUserID)
            db.ExecScalarSQL(sSQL, sWeightPounds)
            Return CBool(util.BoolToString(sWeightPounds, "true", "false"))
        Catch ex As Exception
            Throw New Exception("clsUsers.IsWeightPounds->" & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' InsertUser does not set this field, so callers should take its return value if they need the
    ''' new ID.
    ''' </summary>
    Public Property User_ID() As Integer
        Get
            Return iUserID
        End Get
        Set(ByVal Value As Integer)
            iUserID = Value
        End Set
    End Property

    Public Property User_Name() As String
        Get
            Return sUserName
        End Get
        Set(ByVal Value As String)
            sUserName = Value
        End Set
    End Property

    Public Property Distance_Is_Miles() As Boolean
        Get
            Return bDistIsMiles
        End Get
        Set(ByVal Value As Boolean)
            bDistIsMiles = Value
        End Set
    End Property

    Public Property Weight_Is_Pounds() As Boolean
        Get
            Return bWeightIsPounds
        End Get
        Set(ByVal Value As Boolean)
            bWeightIsPounds = Value
        End Set
    End Property

    Public Property Sort_Order() As Integer
        Get
            Return iSortOrder
        End Get
        Set(ByVal Value As Integer)
            iSortOrder = Value
        End Set
    End Property

    Public Property Is_Active() As Boolean
        Get
            Return bIsActive
        End Get
        Set(ByVal Value As Boolean)
            bIsActive = Value
        End Set
    End Property
End Class
