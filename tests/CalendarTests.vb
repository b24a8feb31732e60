''' <summary>
''' The main window's jobs, through frmCalendar as the program starts it.
''' </summary>
Public Class CalendarTests
    Public Sub New()
        FreshDatabase()
    End Sub

    Private Function OpenCalendar() As frmCalendar
        Dim frm As New frmCalendar
        WithDialogs(Sub() frm.Show(), Press("Continue Trial"))
        Return frm
    End Function

    <Fact>
    Public Sub FirstStartAsksForAUserThenShowsTodaysMonth()
        Dim frm As New frmCalendar
        WithDialogs(Sub() frm.Show(),
                    Press("Yes"),
                    Sub(f)
                        CType(f, frmUsers).txtUserName.Text = "Alice"
                        Click(f, "Insert User")
                    End Sub,
                    Press("Yes"),
                    Press("Continue Trial"))
        Assert.Equal("Alice", frm.cbUser.Text)
        Assert.Equal("Running", frm.cbExerciseTypes.Text)
        Assert.Equal(Today.Month, frm.CtrlCalendar1.Month)
        Assert.Equal(Today.Year, frm.CtrlCalendar1.Year)
        frm.Close()
    End Sub
End Class
