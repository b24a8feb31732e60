Public Class frmPlotData

    Private bMultiRptType As Boolean
    Private bGrandTotal As Boolean
    Private bInc_Distance As Boolean
    Private bCompareYears As Boolean
    Private bDistance_Is_Miles As Boolean
    Private bCalculate_Pace As Boolean
    Private util As clsUtilityLib
    Private notify As New clsNotify
    Private bDataFormIsOpen As Boolean = False

    Private Sub frmPlotData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            util = New clsUtilityLib
            ' DataFormIsOpen reports true from load until closing begins.
            bDataFormIsOpen = True
            ' The columns are built here from the flags, so every property below must be set
            ' before the form loads, or SetupDataGridColumns must be called again.
            SetupDataGrid()
            ResizeGrid()
        Catch ex As Exception
            Dim eh As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", CStr(eh.InsertError("frmPlotData.frmPlotData_Load->" & ex.Message)), "Program Error")
        End Try
    End Sub

    Private Sub frmPlotData_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            bDataFormIsOpen = False
        Catch ex As Exception
            ex = Nothing
        End Try
    End Sub

    Public Sub SetupDataGridColumns()
        'We need to set the correct columns based on various criteria.

        Dim txtDateCol As DataGridViewTextBoxColumn
        Dim txtExercisesCol As DataGridViewTextBoxColumn
        Try
            'Reset the datagrid view
            dgvPlotData.Rows.Clear()
            ' Rows are cleared before columns so that no row remains against a column layout that
            ' no longer exists.
            dgvPlotData.Columns.Clear()
            'If this report selected "Grand Total," then do not include Date column.
            If bGrandTotal = False Then
                'Setup Date column
                Dim txtDateCol1 As New DataGridViewTextBoxColumn
                txtDateCol1.HeaderText = "Date"
                txtDateCol1.Name = "Date"
                dgvPlotData.Columns.Add(txtDateCol1)
            End If
    
            'If this report type has all exercises in one report, we need to add a column for exercise type.
            If bMultiRptType = True Then
                Dim txtExercise As New DataGridViewTextBoxColumn
                txtExercise.HeaderText = "Exercise"
                txtExercise.Name = "Exercise_Type"
                dgvPlotData.Columns.Add(txtExercise)
            End If

            'If there is a report distance column, add it to the datagrid view. But not when report type has
            'all of the exercises on report.
            If bInc_Distance = True And bMultiRptType = False Then
                'Setup Distance column
                Dim txtDistanceCol1 As New DataGridViewTextBoxColumn
                txtDistanceCol1.HeaderText = CStr(IIf(bDistance_Is_Miles = True, "Miles", "Kilometers"))
                txtDistanceCol1.Name = "Distance"
                dgvPlotData.Columns.Add(txtDistanceCol1)
            End If

            'Setup Time column
            txtDateCol = New DataGridViewTextBoxColumn
            txtDateCol.HeaderText = "Time"
            txtDateCol.Name = "Time"
            dgvPlotData.Columns.Add(txtDateCol)

            'If there is a report distance column, add the pace column to the datagrid view.
            If bInc_Distance = True And bMultiRptType = False Then
                'Setup Pace column
                Dim txtPace As New DataGridViewTextBoxColumn
                ' Keep this choice in step with the field picked for the Pace value in
                ' FillDataGrid.
                txtPace.HeaderText = CStr(IIf(bCalculate_Pace = True, "Pace", IIf(bDistance_Is_Miles = True, "MPH", "KPH")))
                txtPace.Name = "Pace"
                dgvPlotData.Columns.Add(txtPace)
            End If

            'Setup Exercises column
            txtExercisesCol = New DataGridViewTextBoxColumn
            txtExercisesCol.HeaderText = "Exercises"
            txtExercisesCol.Name = "Exercises"
            dgvPlotData.Columns.Add(txtExercisesCol)
        Catch ex As Exception
            ' The method name is prefixed and the original exception kept as the inner one, so the
            ' calling handler logs the full path.
            Throw New Exception("frmPlotData.SetupDataGridColumns->" & ex.Message, ex)
        End Try
    End Sub
    
    ''' <summary>
    ''' Call only after the flags are set and the columns are built from those same flags; a flag
    ''' set later changes which table fields are read but not the grid's columns.
    ''' </summary>
    Public Sub FillDataGrid(ByRef dtblRpt As DataTable)

        'The data grid is filled from the datatable
        Dim lcnt As Integer
        Dim intCol As Integer
        Dim lDataElements As Object
        Dim sCellValues() As String
        

        Try
            'The data needs to be filled, in sequential order and without column
            'name corrolation to ensure that the columns shown in the datagridview
            'relate to the columns being added here in the same order.
            lDataElements = 2
            ' The slot count must equal the number of columns SetupDataGridColumns adds under the
            ' same flags: Time and Exercises always, +1 for Exercise, +1 for Date, +2 for Distance
            ' and Pace. For a multi-type, non-grand-total report it is 2+1+1 = 4; for a single
            ' type with distance it is 2+1+2 = 5.
            lDataElements = lDataElements + IIf(bMultiRptType = True, 1, 0)
            lDataElements = lDataElements + IIf(bGrandTotal = False, 1, 0)
            lDataElements = lDataElements + IIf(bInc_Distance = True And bMultiRptType = False, 2, 0)


            ReDim sCellValues(CInt(lDataElements))
            'Loop through all the rows in the DataTable
            For lcnt = 0 To (dtblRpt.Rows.Count - 1)
                intCol = 0
                'If this report is not the Grand Total report, add the Date column data to the datagridview.
                If bGrandTotal = False Then
                    ' Year comparison reads ExYear instead of MonthYear; neither is read for a
                    ' grand total.
                    If bCompareYears = False Then
                        sCellValues(intCol) = util.DsStrField(dtblRpt, lcnt, "MonthYear", False, Nothing)
                    Else
                        sCellValues(intCol) = util.DsStrField(dtblRpt, lcnt, "ExYear", False, Nothing)
                    End If
                    intCol = intCol + 1
                End If

                'If there are multiple report types, add the exercise type column data to the datagridview.
                If bMultiRptType = True Then
                    sCellValues(intCol) = util.DsStrField(dtblRpt, lcnt, "Exercise_Type", False, Nothing)
                    intCol = intCol + 1
                End If

                'If there is an exercise distance on the report and it is not
                'a multi report type, add the Distance column data to the datagridview.
                If bInc_Distance = True And bMultiRptType = False Then
                    ' Distance is shown as the summed miles or kilometres for the period,
                    ' following the unit of the column header.
                    sCellValues(intCol) = CStr(util.DsFltField(dtblRpt, lcnt, CStr(IIf(bDistance_Is_Miles = True, "SumMiles", "SumKilometers")), 0.0))
                    intCol = intCol + 1
                End If

                'Always add the Time column data from the datatable to the datagridview.
                sCellValues(intCol) = util.DsStrField(dtblRpt, lcnt, "Time", False, Nothing)
                intCol = intCol + 1

                'If there is an exercise distance on the report and is not a multi report
                'type, add the Pace column data to the datagridview.
                If bInc_Distance = True And bMultiRptType = False Then
                    ' The field name chosen here must match the Pace header choice in
                    ' SetupDataGridColumns.
                    sCellValues(intCol) = util.DsStrField(dtblRpt, lcnt, CStr(IIf(bCalculate_Pace = True, "Pace", IIf(bDistance_Is_Miles = True, "MPH", "KPH"))), False, Nothing)
                    intCol = intCol + 1
                End If

                'Line up the Exercises column data with the exercise info.
                sCellValues(intCol) = util.DsStrField(dtblRpt, lcnt, "ExerciseCount", False, Nothing)
                intCol = intCol + 1

                ' The same array is reused for every row; each slot in use is rewritten per row
                ' before the row is added.
                dgvPlotData.Rows.Add(sCellValues)
            Next lcnt
        Catch ex As Exception
            Throw New Exception("frmPlotData.FillDataGrid->" & ex.Message, ex)
        End Try
    End Sub


    Private Sub frmPlotData_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Try
            ResizeGrid()
        Catch ex As Exception
            Dim eh As New clsErrorHandler
            notify.ErrorNotification("Could not resize datagrid.", CStr(eh.InsertError("frmPlotData.frmPlotData_SizeChanged->" & ex.Message)), "Program Error")
        End Try
    End Sub

    Private Sub ResizeGrid()
        Try
            ' With a 600 by 330 window and Panel1 at top 15, the panel becomes 570 wide and 265
            ' high.
            Panel1.Width = Me.Width - 30
            Panel1.Height = Me.Height - Panel1.Top - 50
        Catch ex As Exception
            Throw New Exception("frmPlotData.ResizeGrid->" & ex.Message, ex)
        End Try
    End Sub

    Private Sub SetupDataGrid()
        Try
            dgvPlotData.Columns.Clear()
            dgvPlotData.Rows.Clear()

            'Set the column layout, borders, and colors.
            With dgvPlotData.ColumnHeadersDefaultCellStyle
                .BackColor = Color.Navy
                .ForeColor = Color.White
                .Font = New Font(dgvPlotData.Font, FontStyle.Bold)
            End With

            'Set various properities.
            With dgvPlotData
                .EditMode = DataGridViewEditMode.EditOnEnter
                .Name = "dgvPlotData"
                .Location = New Point(8, 8)
                .Size = New Size(500, 300)
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
                .CellBorderStyle = DataGridViewCellBorderStyle.Single
                .GridColor = SystemColors.ActiveBorder
                .RowHeadersVisible = False
                SetupDataGridColumns()
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .MultiSelect = False
                .BackgroundColor = Color.Honeydew
                ' Filling the panel overrides the Location and Size set above, so the grid follows
                ' Panel1 as ResizeGrid changes it.
                .Dock = DockStyle.Fill
            End With

        Catch ex As Exception
            Throw New Exception("frmPlotData.SetupDataGrid->" & ex.Message, ex)
        End Try
    End Sub

    Public WriteOnly Property MultiRptType() As Boolean
        Set(ByVal Value As Boolean)
            Me.bMultiRptType = Value
        End Set
    End Property

    Public WriteOnly Property GrandTotal() As Boolean
        Set(ByVal Value As Boolean)
            Me.bGrandTotal = Value
        End Set
    End Property

    Public WriteOnly Property Inc_Distance() As Boolean
        Set(ByVal Value As Boolean)
            Me.bInc_Distance = Value
        End Set
    End Property

    Public WriteOnly Property CompareYears() As Boolean
        Set(ByVal Value As Boolean)
            Me.bCompareYears = Value
        End Set
    End Property

    Public WriteOnly Property Distance_Is_Miles() As Boolean
        Set(ByVal value As Boolean)
            bDistance_Is_Miles = value
        End Set
    End Property

    Public WriteOnly Property Calculate_Pace() As Boolean
        Set(ByVal Value As Boolean)
            Me.bCalculate_Pace = Value
        End Set
    End Property
    Public ReadOnly Property DataFormIsOpen() As Boolean
        Get
            Return bDataFormIsOpen
        End Get
    End Property

End Class
