''' <summary>
''' The reports, each opened from the calendar's Reports menu.
''' </summary>
Public Class ReportTests
    Private ReadOnly iUserID As Integer
    Private ReadOnly iRunning As Integer
    Private ReadOnly iCourse As Integer
    ''' <summary>
    ''' The first of the current month. Every exercise is dated from it, so the month and year
    ''' windows below hold whatever day the tests run.
    ''' </summary>
    Private ReadOnly dtFirst As Date = New Date(Today.Year, Today.Month, 1)
    Private frm As frmCalendar

    ''' <summary>
    ''' xUnit builds a new instance for each test. So each test starts from deleted database files,
    ''' one user, the Running type, one course and three exercises: the 1st and 2nd of this month,
    ''' and the 1st of the same month a year back.
    ''' </summary>
    Public Sub New()
        FreshDatabase()
        iUserID = AddUser("Alice")
        iRunning = TypeID(iUserID, "Running")
        iCourse = AddCourse(iRunning, "Park Loop")
        AddExercise(iRunning, dtFirst, "0:30:00", 3, iCourse)
        AddExercise(iRunning, dtFirst.AddDays(1), "0:45:00", 5, iCourse)
        AddExercise(iRunning, dtFirst.AddYears(-1), "0:20:00", 2, iCourse)
        frm = New frmCalendar
        ' Showing the calendar opens a modal dialog, which is answered by pressing its Continue
        ' Trial button.
        WithDialogs(Sub() frm.Show(), Press("Continue Trial"))
    End Sub

    ''' <summary>
    ''' Counts data rows only. It leaves out the blank new-row line that a grid adds when users may
    ''' add rows.
    ''' </summary>
    Private Shared Function DataRows(ByVal dgv As DataGridView) As Integer
        Return dgv.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow)
    End Function

    ''' <summary>
    ''' Double-clicks the middle of the row's cell in the first visible column. A hidden column's
    ''' display rectangle is empty, and ClickWithMouse would then fall back to the middle of the
    ''' whole grid.
    ''' </summary>
    Private Shared Sub RowDoubleClick(ByVal dgv As DataGridView, ByVal iRow As Integer)
        ClickWithMouse(dgv, dgv.GetCellDisplayRectangle(dgv.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Visible).Index, iRow, False), True)
    End Sub

    <Fact>
    Public Sub FullReportForEachDateWindowAndARowOpenedForEdit()
        ' The actions answer the forms in the order they open: the report form, then the exercise
        ' editor opened by the row double-click, then a dialog closed with OK.
        WithDialogs(Sub() frm.TextReportToolStripMenuItem.PerformClick(),
                    Sub(f)
                        Dim frmRpt As frmTextRpt = CType(f, frmTextRpt)
                        frmRpt.rdoFullRpt.Checked = True
                        frmRpt.rdoCurrentMonth.Checked = True
                        frmRpt.cmdCreateRpt.PerformClick()
                        ' The current-month window expects the exercise on the 2nd only from the
                        ' 2nd on. On the 1st that date is still ahead, and one row is expected.
                        Assert.Equal(If(Today.Day = 1, 1, 2), DataRows(frmRpt.dgvRpt))
                        frmRpt.rdoNoDateSel.Checked = True
                        frmRpt.cmdCreateRpt.PerformClick()
                        ' With no date limit, all three exercises are listed: two this month and
                        ' one a year earlier.
                        Assert.Equal(3, DataRows(frmRpt.dgvRpt))
                        frmRpt.rdoDateRange.Checked = True
                        ' A one-day window two years back holds no exercise, and its totals line
                        ' must still show no NaN.
                        frmRpt.dtPickBegin.Value = dtFirst.AddYears(-2)
                        frmRpt.dtPickEnd.Value = dtFirst.AddYears(-2)
                        frmRpt.cmdCreateRpt.PerformClick()
                        Assert.DoesNotContain("NaN", frmRpt.lblTotals.Text)
                        ' A one-day window on the first of the month a year back catches only the
                        ' 0:20:00 exercise.
                        frmRpt.dtPickBegin.Value = dtFirst.AddYears(-1)
                        frmRpt.dtPickEnd.Value = dtFirst.AddYears(-1)
                        frmRpt.cmdCreateRpt.PerformClick()
                        Assert.Equal(1, DataRows(frmRpt.dgvRpt))
                        ' The double-click opens the editor, whose action below sets the time to
                        ' 0:25:00 and saves. The grid row must then show the new time.
                        RowDoubleClick(frmRpt.dgvRpt, 0)
                        Assert.Contains("0:25:00", frmRpt.dgvRpt.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.FormattedValue)))
                        f.Close()
                    End Sub,
                    Sub(f)
                        CType(f, frmAddExercise).txtTime.Text = "0:25:00"
                        CType(f, frmAddExercise).cmdSave.PerformClick()
                    End Sub,
                    Press("OK"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub MonthlyWeeklyAndCompetitionReports()
        ' A fourth exercise on the 3rd is read back by its ID before the race fields are set, so
        ' the update starts from its stored values.
        Dim exMst As New clsExercise_Master
        exMst.Exercise_ID = AddExercise(iRunning, dtFirst.AddDays(2), "0:18:00", 3.1, iCourse)
        exMst.GetExerciseRecord()
        ' CInt(True) is -1 in Visual Basic.
        exMst.Is_Race = CInt(True)
        exMst.Race_City = "Leeds"
        exMst.UpdateExerciseRecord()
        WithDialogs(Sub() frm.TextReportToolStripMenuItem.PerformClick(),
                    Sub(f)
                        Dim frmRpt As frmTextRpt = CType(f, frmTextRpt)
                        frmRpt.rdoNoDateSel.Checked = True
                        frmRpt.rdoSummaryRpt.Checked = True
                        frmRpt.cmdCreateRpt.PerformClick()
                        ' With no date limit, the summary expects two rows: this month and the
                        ' month a year back.
                        Assert.Equal(2, DataRows(frmRpt.dgvRpt))
                        frmRpt.rdoWeeklyRpt.Checked = True
                        frmRpt.cmdCreateRpt.PerformClick()
                        ' At least two weeks hold exercises. Only a lower bound is checked, since
                        ' the weeks between also add rows.
                        Assert.True(DataRows(frmRpt.dgvRpt) >= 2)
                        ' The weeks with no exercise between last year's and this month's.
                        Assert.DoesNotContain("NaN", String.Join(" ", frmRpt.dgvRpt.Rows.Cast(Of DataGridViewRow).SelectMany(Function(r) r.Cells.Cast(Of DataGridViewCell)).Select(Function(c) CStr(c.FormattedValue))))
                        frmRpt.rdoRaceRpt.Checked = True
                        frmRpt.cmdCreateRpt.PerformClick()
                        ' Only the exercise marked as a race is listed.
                        Assert.Equal(1, DataRows(frmRpt.dgvRpt))
                        f.Close()
                    End Sub)
        frm.Close()
    End Sub

    <Fact>
    Public Sub ExtraCriteriaLimitTheReport()
        ' Three forms are answered in turn: the report form, then the criteria dialog twice, first
        ' with a distance of at least 4 and then with the value emptied.
        WithDialogs(Sub() frm.TextReportToolStripMenuItem.PerformClick(),
                    Sub(f)
                        Dim frmRpt As frmTextRpt = CType(f, frmTextRpt)
                        frmRpt.rdoFullRpt.Checked = True
                        frmRpt.rdoNoDateSel.Checked = True
                        frmRpt.cmdRptCriteria.PerformClick()
                        frmRpt.cmdCreateRpt.PerformClick()
                        ' Of the distances 3, 5 and 2, only the 5 meets the condition of at least
                        ' 4.
                        Assert.Equal(1, DataRows(frmRpt.dgvRpt))
                        ' A comparison with the value box emptied adds no distance condition.
                        frmRpt.cmdRptCriteria.PerformClick()
                        frmRpt.cmdCreateRpt.PerformClick()
                        Assert.Equal(3, DataRows(frmRpt.dgvRpt))
                        f.Close()
                    End Sub,
                    Sub(f) TypeDistance(f, "4"),
                    Sub(f) TypeDistance(f, ""))
        frm.Close()
    End Sub

    ''' <summary>
    ''' Sets the comparison to &gt;= and types over the value control's one inner TextBox. Single
    ''' throws if the control holds no TextBox or more than one.
    ''' </summary>
    Private Shared Sub TypeDistance(ByVal f As Form, ByVal sValue As String)
        Dim frmCrit As frmTextRptCriteria = CType(f, frmTextRptCriteria)
        frmCrit.cbDistanceEquals.Text = ">="
        Dim txtBox As TextBox = frmCrit.txtDistanceValue.Controls.OfType(Of TextBox).Single
        txtBox.SelectAll()
        txtBox.SelectedText = sValue
        frmCrit.cmdOK.PerformClick()
    End Sub

    <Fact>
    Public Sub GraphForOneTypeEachPeriodAndSeveralTypesWithItsData()
        ' A Cycling exercise gives a second type data for the multi-type graph.
        AddExercise(TypeID(iUserID, "Cycling"), dtFirst, "1:00:00", 15, iCourse)
        WithDialogs(Sub() frm.GraphicReportToolStripMenuItem.PerformClick(),
                    Sub(f)
                        Dim frmGraph As frmZedGraphRpt = CType(f, frmZedGraphRpt)
                        frmGraph.rdoSingleRptType.Checked = True
                        ' Each period option must draw at least one curve.
                        For Each rdo As RadioButton In {frmGraph.rdoCurrentYear, frmGraph.rdoCompareYears, frmGraph.rdoCompareMonths, frmGraph.rdoDateRange, frmGraph.rdoGrandTotal, frmGraph.rdoAllMonths}
                            rdo.Checked = True
                            frmGraph.cmdCreateRpt.PerformClick()
                            Assert.NotEmpty(frmGraph.zedRpt.GraphPane.CurveList)
                        Next
                        ' The loop ends on all months, where two points are expected; the Running
                        ' exercises fall in two months.
                        Assert.Equal(2, frmGraph.zedRpt.GraphPane.CurveList(0).Points.Count)

                        ' The data window is not modal, so WithDialogs leaves it alone and the
                        ' test finds it among the open forms. Its two rows match the two points.
                        frmGraph.cmdShowData.PerformClick()
                        Dim frmData As frmPlotData = Application.OpenForms.OfType(Of frmPlotData).Single
                        Assert.Equal(2, DataRows(frmData.dgvPlotData))

                        ' Every listed type is checked, yet two curves are expected, since only
                        ' Running and Cycling have exercises.
                        frmGraph.rdoMultiRptType.Checked = True
                        For i As Integer = 0 To frmGraph.lstExerciseType.Items.Count - 1
                            frmGraph.lstExerciseType.SetItemChecked(i, True)
                        Next
                        frmGraph.cmdCreateRpt.PerformClick()
                        Assert.Equal(2, frmGraph.zedRpt.GraphPane.CurveList.Count)
                        f.Close()
                    End Sub)
        frm.Close()
    End Sub

    <Fact>
    Public Sub EquipmentReportFollowsUseAndActive()
        ' The equipment is linked only to a new 0:40:00 exercise; the constructor's exercises have
        ' none.
        Dim equip As New clsEquipment
        equip.Exercise_Type_ID = iRunning
        equip.Equipment_Make = "Asics"
        equip.Equipment_Model = "GT2000"
        equip.Equipment_Cost = 120
        Dim exMst As New clsExercise_Master
        exMst.Exercise_ID = AddExercise(iRunning, dtFirst, "0:40:00", 4, iCourse)
        exMst.GetExerciseRecord()
        exMst.Equipment_ID = equip.InsertEquipment()
        exMst.UpdateExerciseRecord()
        WithDialogs(Sub() frm.EquipmentReportToolStripMenuItem.PerformClick(),
                    Sub(f)
                        Dim frmEquipRpt As frmEquipmentRpt = CType(f, frmEquipmentRpt)
                        Assert.Equal(1, DataRows(frmEquipRpt.dgvEquipment))
                        Assert.Contains("0:40:00", frmEquipRpt.dgvEquipment.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.FormattedValue)))
                        ' Checking the time box alone must draw the chart.
                        frmEquipRpt.chkGraphTime.Checked = True
                        Assert.NotEmpty(frmEquipRpt.zedChrtEquipment.GraphPane.CurveList)
                        f.Close()
                    End Sub)
        frm.Close()
    End Sub

    <Fact>
    Public Sub WeightReportListsChartsAndOpensARowForEditAndDelete()
        ' Two weights are added: 161 lb on the 1st and 162 lb on the 2nd.
        For Each iDay As Integer In {1, 2}
            Dim weight As New clsWeight
            weight.User_ID = iUserID
            weight.Weight_Date = dtFirst.AddDays(iDay - 1)
            weight.Pounds = 160 + iDay
            weight.Kilograms = 73
            weight.InsertWeight()
        Next
        ' The actions follow, in order: the report, the weight form from the first double-click, a
        ' prompt closed with Yes, the weight form again to delete, then an OK message.
        WithDialogs(Sub() frm.WeightReportToolStripMenuItem.PerformClick(),
                    Sub(f)
                        Dim frmWgRpt As frmWeightRpt = CType(f, frmWeightRpt)
                        frmWgRpt.rdoShowAll.Checked = True
                        frmWgRpt.cmdCreateRpt.PerformClick()
                        Assert.Equal(2, DataRows(frmWgRpt.dgvWeight))
                        Assert.Equal(2, frmWgRpt.zedChrtWeight.GraphPane.CurveList(0).Points.Count)
                        ' The first double-click edits the weight on the 1st. The second opens row
                        ' 0 again to delete it, which leaves one row.
                        RowDoubleClick(frmWgRpt.dgvWeight, 0)
                        RowDoubleClick(frmWgRpt.dgvWeight, 0)
                        Assert.Equal(1, DataRows(frmWgRpt.dgvWeight))
                        f.Close()
                    End Sub,
                    Sub(f)
                        Dim frmWg As frmWeight = CType(f, frmWeight)
                        Assert.Equal(dtFirst, frmWg.dtpickWeightDate.Value.Date)
                        frmWg.txtPounds.Text = "150"
                        frmWg.cmdSave.PerformClick()
                    End Sub,
                    Press("Yes"),
                    Sub(f)
                        CType(f, frmWeight).cmdDelete.PerformClick()
                        f.Close()
                    End Sub,
                    Press("OK"))
        frm.Close()
    End Sub
End Class
