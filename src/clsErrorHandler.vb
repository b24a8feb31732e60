''' <summary>
''' Writes error text into the Error_Log table and returns the largest Error_ID, reporting failures
''' in a message box. The constructor creates the helper objects the insert relies on, wrapping any
''' failure with a prefixed message.
''' </summary>
Public Class clsErrorHandler


    Private db As clsDataAccess
    Private util As clsUtilityLib
    Private notify As clsNotify

    Public Sub New()

        Try

            db = New clsDataAccess
            util = New clsUtilityLib
            notify = New clsNotify

        Catch ex As Exception

            Throw New Exception("clsErrorHandler.New->" & ex.Message, ex)

        End Try

    End Sub

    Function InsertError(ByVal sErrorText As String) As Integer

        Try

            Dim iRows As Integer
            Dim sMaxId As String = ""

            Dim sSQL As String = "INSERT INTO Error_Log (Error_Date, Error_Text) VALUES (" & util.DateForWhere(Now) & ", '" & util.AddApostrophe(sErrorText) & "')"
            db.ExecSQL(sSQL, iRows)

            ' When no row is inserted, sMaxId stays empty, so CInt below throws and control
            ' reaches the Catch.
            If iRows > 0 Then

                sSQL = "SELECT MAX(Error_ID) FROM Error_Log"
                db.ExecScalarSQL(sSQL, sMaxId)

            End If

            Return CInt(sMaxId)

        Catch ex As Exception

            ' After the message box, the function returns Integer's default, 0.
            MsgBox("Could not open database!->" & If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ex.Message))

        End Try

    End Function

End Class
