<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shared set-up for the tests: a fresh database beside the test executable, a user with the
''' default exercise types, exercises added through clsExercise_Master, and a driver that answers
''' the modal dialogs a form opens, so that no test waits on one.
''' </summary>
Public Module TestSupport

    Public Sub FreshDatabase()
        For Each sFile As String In {"ExLogDB.mdb", "ExKeyFile"}
            IO.File.Delete(IO.Path.Combine(Application.StartupPath, sFile))
        Next
    End Sub

    Public Function AddUser(ByVal sName As String, Optional ByVal bMiles As Boolean = True) As Integer
        Dim user As New clsUsers
        user.User_Name = sName
        user.Distance_Is_Miles = bMiles
        user.Weight_Is_Pounds = True
        Return user.InsertUser()
    End Function

    Public Function TypeID(ByVal iUserID As Integer, ByVal sName As String) As Integer
        Dim extype As New clsExercise_Types
        extype.User_ID = iUserID
        Return extype.GetExTypeID_ForName(sName)
    End Function

    Public Function AddExercise(ByVal iExTypeID As Integer, ByVal dtDate As Date, ByVal sTime As String, ByVal fMiles As Double, Optional ByVal iCourseID As Integer = -1) As Integer
        Dim util As New clsUtilityLib
        Dim exMst As New clsExercise_Master
        exMst.Exercise_Type_ID = iExTypeID
        exMst.Exercise_Date = dtDate
        exMst.Exercise_Time = sTime
        exMst.Exercise_Minutes = util.GetMinutes(sTime)
        exMst.Exercise_Day = dtDate.DayOfWeek.ToString
        exMst.Miles = fMiles
        exMst.Course_ID = iCourseID
        exMst.Kilometers = If(fMiles = -1, -1, CDbl(util.ComputeKilometers(CStr(fMiles))))
        exMst.UserFieldValues = New ArrayList
        Return exMst.InsertExerciseRecord()
    End Function

    Public Function AddCourse(ByVal iExTypeID As Integer, ByVal sName As String) As Integer
        Dim course As New clsCourses
        course.Exercise_Type_ID = iExTypeID
        course.Course_Name = sName
        Return course.InsertCourse()
    End Function

    Public Function FindControl(ByVal parent As Control, ByVal sText As String) As Control
        For Each ctl As Control In parent.Controls
            If ctl.Text = sText Then Return ctl
            Dim found As Control = FindControl(ctl, sText)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' A click on any control, as the mouse gives it.
    ''' </summary>
    Public Sub RaiseClick(ByVal ctl As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' A left click (or double-click) in the middle of a control, or of a rectangle of it, sent
    ''' through its window procedure as the mouse's messages arrive, so that focus moves and
    ''' events are raised as they are on screen.
    ''' </summary>
    Public Sub ClickWithMouse(ByVal ctl As Control, Optional ByVal rect As Rectangle = Nothing, Optional ByVal bDouble As Boolean = False)
        If rect.IsEmpty Then rect = ctl.ClientRectangle
        Dim lParam As New IntPtr(((rect.Y + rect.Height \ 2) << 16) Or (rect.X + rect.Width \ 2))
        ' WM_MOUSEMOVE, WM_LBUTTONDOWN, WM_LBUTTONUP, then WM_LBUTTONDBLCLK and WM_LBUTTONUP.
        Dim messages As New List(Of Integer) From {&H200, &H201, &H202}
        If bDouble Then messages.AddRange({&H203, &H202})
        For Each iMsg As Integer In messages
            ' MK_LBUTTON while the button is down.
            Dim msg As Message = Message.Create(ctl.Handle, iMsg, New IntPtr(If(iMsg = &H202 OrElse iMsg = &H200, 0, 1)), lParam)
            GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, {msg})
        Next
        Application.DoEvents()
    End Sub

    Public Sub ClickCell(ByVal dgv As DataGridView, ByVal iRow As Integer, ByVal sColumn As String)
        ClickWithMouse(dgv, dgv.GetCellDisplayRectangle(dgv.Columns(sColumn).Index, iRow, False))
    End Sub

    ''' <summary>
    ''' Types into whatever has the focus, replacing its selected text, as keys do.
    ''' </summary>
    Public Sub TypeKeys(ByVal frm As Form, ByVal sText As String)
        CType(frm.ActiveControl, TextBoxBase).SelectedText = sText
    End Sub

    ''' <summary>
    ''' Types a value into a grid cell as a user does: through the cell's editing control.
    ''' </summary>
    Public Sub TypeInCell(ByVal dgv As DataGridView, ByVal iRow As Integer, ByVal sColumn As String, ByVal sValue As String)
        dgv.CurrentCell = dgv.Rows(iRow).Cells(sColumn)
        dgv.BeginEdit(True)
        dgv.EditingControl.Text = sValue
        dgv.EndEdit()
    End Sub

    ''' <summary>
    ''' A click on a LinkLabel's link.
    ''' </summary>
    Public Sub ClickLink(ByVal lnk As LinkLabel)
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lnk, {New LinkLabelLinkClickedEventArgs(Nothing)})
    End Sub

    Public Sub Click(ByVal parent As Control, ByVal sText As String)
        CType(FindControl(parent, sText), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' Runs body and answers each modal dialog it opens with the next action, in order. A dialog
    ''' left over when the actions run out is closed and reported, so a test fails instead of
    ''' waiting. Returns the titles and texts of the dialogs seen.
    ''' </summary>
    Public Function WithDialogs(ByVal body As Action, ParamArray actions() As Action(Of Form)) As List(Of String)
        Dim seen As New List(Of String)
        Dim pending As New Queue(Of Action(Of Form))(actions)
        Dim handled As New HashSet(Of Form)
        Dim before As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim timer As New Timer With {.Interval = 150}
        Dim dtDeadline As Date = Now.AddSeconds(30)
        AddHandler timer.Tick, Sub()
                                   If Now > dtDeadline Then
                                       ' A dialog that no action closed: close the newest so the test ends.
                                       seen.Add("UNEXPECTED: timed out")
                                       Application.OpenForms.Cast(Of Form).Last(Function(f) Not before.Contains(f)).Close()
                                       Exit Sub
                                   End If
                                   For Each frm As Form In Application.OpenForms.Cast(Of Form).Reverse.ToList
                                       If before.Contains(frm) OrElse handled.Contains(frm) OrElse Not frm.Visible OrElse Not frm.Modal Then Continue For
                                       handled.Add(frm)
                                       Dim sLabels As String = String.Join(" ", frm.Controls.Cast(Of Control).Select(Function(c) c.Text))
                                       seen.Add(frm.GetType.Name & ": " & frm.Text & " | " & sLabels)
                                       If pending.Count > 0 Then
                                           ' Run from the dialog's queue, not inside Tick, so a
                                           ' dialog the action opens is answered in turn.
                                           Dim act As Action(Of Form) = pending.Dequeue()
                                           frm.BeginInvoke(New MethodInvoker(Sub()
                                                                                 Try
                                                                                     act(frm)
                                                                                 Catch ex As Exception
                                                                                     seen.Add("UNEXPECTED: " & ex.Message)
                                                                                     If Not frm.IsDisposed Then frm.Close()
                                                                                 End Try
                                                                             End Sub))
                                       Else
                                           seen.Add("UNEXPECTED: " & frm.Text)
                                           frm.Close()
                                       End If
                                       Exit For
                                   Next
                               End Sub
        timer.Start()
        Try
            body()
        Finally
            timer.Stop()
            timer.Dispose()
            ' Dialogs the program leaves to the finalizer are disposed here, while their owner
            ' still lives: Mono's finalizer would lay out the owner after it is gone.
            For Each frm As Form In handled
                If Not frm.IsDisposed Then frm.Dispose()
            Next
        End Try
        If seen.Any(Function(sSeen) sSeen.StartsWith("UNEXPECTED")) Then Assert.Fail(String.Join(" || ", seen))
        Assert.Empty(pending)
        Return seen
    End Function

    Public Function Press(ByVal sButton As String) As Action(Of Form)
        Return Sub(frm) Click(frm, sButton)
    End Function

End Module
