''' <summary>
''' Runs SQL text against an OLE DB data source and opens a fresh connection for each call, closing
''' it in a Finally block whether or not the call succeeds. ExecSQL serves both row-changing
''' statements and queries, choosing between them by whether the caller passes a DataSet, and
''' ExecScalarSQL returns a single value as a string. The connection string is fixed at construction
''' or changed later through ConnString, and each following call picks it up.
''' </summary>
Public Class clsDataAccess

#Region "class level data declarations"
    Private sConnString As String
    Private cnConn As OleDb.OleDbConnection
#End Region

#Region "class constructor"
    Public Sub New()
        sConnString = ""

        Try
            ' Points the Jet OLE DB provider at ExLogDB.mdb in the folder the application started
            ' from.
            sConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\ExLogDB.mdb;"

        Catch ex As Exception
            Throw New Exception("clsDataAccess.New->" & ex.Message, ex)
        End Try

    End Sub

    Public Sub New(ByVal ConnString As String)
        sConnString = ""

        Try
            sConnString = ConnString

        Catch ex As Exception
            Throw New Exception("clsDataAccess.New(ConnString)-> " & ex.Message, ex)
        End Try

    End Sub
#End Region

#Region "class methods"
    ''' <summary>
    ''' With dsResults omitted, the statement runs through ExecuteNonQuery and iReturnVal holds the
    ''' affected-row count; with any DataSet passed, it is replaced by a new one filled through the
    ''' adapter, and iReturnVal holds the rows filled.
    ''' </summary>
    Public Sub ExecSQL(ByVal sSQL_Cmd As String, ByRef iReturnVal As Integer, Optional ByRef dsResults As DataSet = Nothing)
        Dim cmdCmnd As OleDb.OleDbCommand
        Dim daData As OleDb.OleDbDataAdapter

        cnConn = Nothing

        Try
            cnConn = New OleDb.OleDbConnection

            cnConn.ConnectionString = sConnString

            cnConn.Open()

            cmdCmnd = New OleDb.OleDbCommand(sSQL_Cmd, cnConn)
            cmdCmnd.Connection = cnConn

            If dsResults Is Nothing Then
                iReturnVal = cmdCmnd.ExecuteNonQuery
            Else
                dsResults = New DataSet

                daData = New OleDb.OleDbDataAdapter
                daData.SelectCommand = cmdCmnd

                iReturnVal = daData.Fill(dsResults)
            End If

        Catch ex As Exception
            Throw New Exception("clsDataAccess.ExecSQL->" & ex.Message, ex)

        Finally
            If cnConn.State = ConnectionState.Open Then
                cnConn.Close()
            End If
        End Try
    End Sub

    Public Sub ExecScalarSQL(ByVal sSQL_Cmd As String, ByRef sRetVal As String)
        Dim cmdCmnd As OleDb.OleDbCommand
        Dim objScalar As Object
        ' This local connection hides the class-level cnConn, so a scalar call never touches the
        ' field that ExecSQL uses.
        Dim cnConn As OleDb.OleDbConnection
        cnConn = Nothing
        Try
            cnConn = New OleDb.OleDbConnection
            cnConn.ConnectionString = sConnString
            cnConn.Open()

            cmdCmnd = New OleDb.OleDbCommand(sSQL_Cmd, cnConn)
            objScalar = cmdCmnd.ExecuteScalar

            ' A query that yields no row makes objScalar Nothing, and ToString throws, caught
            ' here; a database NULL comes back as DBNull, whose text is empty. Both cases give the
            ' empty string that callers test for.
            Try
                sRetVal = objScalar.ToString
            Catch ex As Exception
                sRetVal = ""
            End Try
        Catch ex As Exception
            Throw New Exception("clsDataAccess.ExecScalarSQL->" & ex.Message, ex)
        Finally
            If cnConn.State = ConnectionState.Open Then
                cnConn.Close()
            End If
        End Try
    End Sub
#End Region

#Region "class property procedures"
    Public Property ConnString() As String
        Get
            Try
                ConnString = sConnString
            Catch ex As Exception
                Throw New Exception("ConnString.Get -> " & ex.Message, ex)
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                sConnString = Value
            Catch ex As Exception
                Throw New Exception("ConnString.Set -> " & ex.Message, ex)
            End Try
        End Set
    End Property
#End Region

End Class
