' Stand-in for the Jet 4.0 OLE DB provider, which this machine does not have (Mono's own
' System.Data.OleDb is not implemented). It declares the OleDb members that clsDataAccess calls
' and hands the program's SQL on to SQLite through Mono.Data.Sqlite, doing Jet's part on the way:
' #MM/dd/yyyy# date literals, Format, CInt, Year, Month and Now, text joined with +, and a
' Format(...) result compared with a number. Dates are kept as ISO text (yyyy-MM-dd, with
' HH:mm:ss only when there is a time of day). A database file that does not exist yet is made
' from the .sql file of the same name beside it.

Namespace OleDb

    Public Class OleDbConnection
        Private cnSqlite As SqliteConnection
        Private Shared bFunctionsRegistered As Boolean = False

        Public Property ConnectionString As String

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(cnSqlite Is Nothing, ConnectionState.Closed, cnSqlite.State)
            End Get
        End Property

        Friend ReadOnly Property Sqlite As SqliteConnection
            Get
                Return cnSqlite
            End Get
        End Property

        Public Sub Open()
            If Not bFunctionsRegistered Then
                SqliteFunction.RegisterFunction(GetType(JetFormat))
                SqliteFunction.RegisterFunction(GetType(JetCInt))
                SqliteFunction.RegisterFunction(GetType(JetYear))
                SqliteFunction.RegisterFunction(GetType(JetMonth))
                SqliteFunction.RegisterFunction(GetType(JetNow))
                bFunctionsRegistered = True
            End If

            Dim mData As Match = Regex.Match(ConnectionString, "Data Source=([^;]*)", RegexOptions.IgnoreCase)
            Dim sPath As String = mData.Groups(1).Value.Replace("\"c, Path.DirectorySeparatorChar)
            Dim bNew As Boolean = Not File.Exists(sPath)

            cnSqlite = New SqliteConnection("Data Source=" & sPath & ";Version=3;")
            cnSqlite.Open()
            If bNew Then
                Using cmdSchema As New SqliteCommand(File.ReadAllText(Path.ChangeExtension(sPath, ".sql")), cnSqlite)
                    cmdSchema.ExecuteNonQuery()
                End Using
            End If
        End Sub

        Public Sub Close()
            If cnSqlite IsNot Nothing Then cnSqlite.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Private ReadOnly sCommandText As String

        Public Property Connection As OleDbConnection

        Public Sub New(ByVal sCmdText As String, ByVal cnConn As OleDbConnection)
            sCommandText = sCmdText
            Connection = cnConn
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = ToSqlite()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Using cmd As SqliteCommand = ToSqlite()
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Friend Function ToSqlite() As SqliteCommand
            Return New SqliteCommand(JetSql.Translate(sCommandText), Connection.Sqlite)
        End Function
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Function Fill(ByVal ds As DataSet) As Integer
            Using cmd As SqliteCommand = SelectCommand.ToSqlite(), da As New SqliteDataAdapter(cmd)
                Return da.Fill(ds)
            End Using
        End Function
    End Class

    ''' <summary>
    ''' Rewrites the parts of Jet SQL that SQLite reads otherwise. Quoted text is left alone.
    ''' </summary>
    Friend Module JetSql
        Private ReadOnly rxDate As New Regex("#(\d{1,2})/(\d{1,2})/(\d{4})(?: (\d{1,2}):(\d{2}):(\d{2}))?#")

        Public Function Translate(ByVal sSql As String) As String
            ' Split into unquoted text (even places) and quoted literals (odd places).
            Dim parts As New List(Of String)
            Dim sb As New StringBuilder
            Dim bQuoted As Boolean = False
            Dim i As Integer = 0
            While i < sSql.Length
                If sSql(i) = "'"c AndAlso bQuoted AndAlso i + 1 < sSql.Length AndAlso sSql(i + 1) = "'"c Then
                    sb.Append("''")
                    i += 2
                    Continue While
                End If
                If sSql(i) = "'"c Then
                    If bQuoted Then sb.Append("'"c)
                    parts.Add(sb.ToString())
                    sb.Clear()
                    If Not bQuoted Then sb.Append("'"c)
                    bQuoted = Not bQuoted
                Else
                    sb.Append(sSql(i))
                End If
                i += 1
            End While
            parts.Add(sb.ToString())

            For i = 0 To parts.Count - 1 Step 2
                parts(i) = rxDate.Replace(parts(i), AddressOf DateLiteral)
                ' Jet joins text with +: a + next to a quoted literal becomes ||.
                If i > 0 Then parts(i) = Regex.Replace(parts(i), "^(\s*)\+", "$1||")
                If i < parts.Count - 1 Then parts(i) = Regex.Replace(parts(i), "\+(\s*)$", "||$1")
            Next i
            Return String.Concat(parts)
        End Function

        Private Function DateLiteral(ByVal m As Match) As String
            Dim dt As New DateTime(CInt(m.Groups(3).Value), CInt(m.Groups(1).Value), CInt(m.Groups(2).Value))
            If m.Groups(4).Success Then dt = dt.Add(New TimeSpan(CInt(m.Groups(4).Value), CInt(m.Groups(5).Value), CInt(m.Groups(6).Value)))
            Return "'" & IsoDate(dt) & "'"
        End Function

        Public Function IsoDate(ByVal dt As DateTime) As String
            Return dt.ToString(If(dt.TimeOfDay = TimeSpan.Zero, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"), CultureInfo.InvariantCulture)
        End Function

        Public Function ToDate(ByVal vValue As Object) As DateTime
            If TypeOf vValue Is DateTime Then Return CType(vValue, DateTime)
            Return DateTime.Parse(Convert.ToString(vValue, CultureInfo.InvariantCulture), CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' A Jet format string (y, m or M month, m after h minutes, n minutes, d, h, s) as .NET's.
        ''' </summary>
        Public Function NetFormat(ByVal sJet As String) As String
            Dim sb As New StringBuilder
            Dim i As Integer = 0
            Dim cLast As Char = " "c
            While i < sJet.Length
                Dim c As Char = Char.ToLowerInvariant(sJet(i))
                Dim iRun As Integer = 1
                While i + iRun < sJet.Length AndAlso sJet(i + iRun) = sJet(i)
                    iRun += 1
                End While
                Select Case c
                    Case "y"c, "d"c, "s"c
                        sb.Append(c, iRun)
                    Case "m"c
                        sb.Append(If(cLast = "h"c, "m"c, "M"c), iRun)
                    Case "n"c
                        sb.Append("m"c, iRun)
                    Case "h"c
                        sb.Append("H"c, iRun)
                    Case Else
                        sb.Append("\"c).Append(sJet(i))
                        iRun = 1
                End Select
                If Char.IsLetter(c) Then cLast = c
                i += iRun
            End While
            Return If(sb.Length = 1, "%" & sb.ToString(), sb.ToString())
        End Function
    End Module

    ''' <summary>
    ''' Format(date, 'fmt'). A result of digits alone comes back as a number, so that it compares
    ''' with a number as Jet's does.
    ''' </summary>
    <SqliteFunction(Name:="Format", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Public Class JetFormat
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args(0) Is Nothing OrElse IsDBNull(args(0)) Then Return DBNull.Value
            Dim sResult As String = JetSql.ToDate(args(0)).ToString(JetSql.NetFormat(CStr(args(1))), CultureInfo.InvariantCulture)
            Dim lResult As Long
            If Regex.IsMatch(sResult, "^\d+$") AndAlso Long.TryParse(sResult, lResult) Then Return lResult
            Return sResult
        End Function
    End Class

    <SqliteFunction(Name:="CInt", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class JetCInt
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args(0) Is Nothing OrElse IsDBNull(args(0)) Then Return DBNull.Value
            Return CLng(Math.Round(Convert.ToDouble(args(0), CultureInfo.InvariantCulture)))
        End Function
    End Class

    <SqliteFunction(Name:="Year", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class JetYear
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args(0) Is Nothing OrElse IsDBNull(args(0)) Then Return DBNull.Value
            Return CLng(JetSql.ToDate(args(0)).Year)
        End Function
    End Class

    <SqliteFunction(Name:="Month", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class JetMonth
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args(0) Is Nothing OrElse IsDBNull(args(0)) Then Return DBNull.Value
            Return CLng(JetSql.ToDate(args(0)).Month)
        End Function
    End Class

    <SqliteFunction(Name:="Now", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Public Class JetNow
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return JetSql.IsoDate(DateTime.Now)
        End Function
    End Class

End Namespace
