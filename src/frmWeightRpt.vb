Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports ZedGraph
Public Class frmWeightRpt
    'Globals and class members
    Private util As clsUtilityLib
    ''' <summary>
    ''' -1 means no user has been set. The User_ID property must be set before the form is shown, or
    ''' Load raises an error and no report is drawn.
    ''' </summary>
    Private iUserID As Integer = -1

    Dim notify As clsNotify
    Dim user As clsUsers
    Dim weight As clsWeight

    ''' <summary>
    ''' Stays False until Load has built the first report. The designer sets rdoBar.Checked while
    ''' the controls are being created, which raises CheckedChanged before util, weight and user
    ''' exist, so the chart-type handlers must not rebuild before this flag is set.
    ''' </summary>
    Dim bReportCreated As Boolean = False

#Region "Events"


    Private Sub frmWeightRpt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            util = New clsUtilityLib
            notify = New clsNotify
            user = New clsUsers
            weight = New clsWeight

            'Set username in header
            If iUserID <> -1 Then
                user.User_ID = iUserID
                user.GetUser()
                Me.Text = "Weight Report (" & user.User_Name & ")"
            Else
                Throw New Exception("Programming Error! No User ID passed in to the form.")
            End If

            'Do report
            DoWeightRpt()

            'Set created flag
            bReportCreated = True

        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", err.InsertError("frmCourses.frmWeightRpt_Load->" & ex.Message), "Program Error")
        End Try
    End Sub

    Private Sub DoWeightRpt()
        Try
            Dim bUseDateRange As Boolean
            Dim ds As New DataSet

            Dim iCtr As Integer = 0
            Dim dtToday As DateTime = Today()

            'Clear data gridview (in case this is not the first report being generated)
            dgvWeight.Rows.Clear()

            'First, put together all the weight information for the user for the time period selected. If user wants to see
            'all weight records then retrieve all weight records. If user wants to see all weight records from the last X months
            'then determine the begin date for retrieving weight records
            weight.User_ID = iUserID
            ' When Show All is checked, bUseDateRange keeps its default of False and the begin and
            ' end dates are not touched.
            If rdoShowLast.Checked = True Then
                If util.VerifyNumber(txtMonths.Text) = 0 Then
                    bUseDateRange = False
                Else
                    bUseDateRange = True
                    Dim dtBegin As New Date
                    ' The month count is negated by string concatenation and converted to Integer
                    ' when passed. For example, 12 months back from 15 Mar gives 15 Mar of the
                    ' previous year. AddMonths clamps the day, so 31 May minus 3 months gives 28
                    ' or 29 Feb.
                    dtBegin = dtToday.AddMonths("-" & util.VerifyNumber(txtMonths.Text))

                    weight.RptBeginDate = dtBegin
                    weight.RptEndDate = dtToday
                End If
            End If
            ds = weight.GetWeightForUser(bUseDateRange)

            'If there aren't any weight records for the user then display message and exit
            If ds.Tables(0).Rows.Count = 0 Then
                ' On an empty result the grid and the chart are emptied.
                dgvWeight.Rows.Clear()
                zedChrtWeight.GraphPane.CurveList.Clear()
                zedChrtWeight.GraphPane.GraphObjList.Clear()
                zedChrtWeight.Refresh()
                notify.WarningNotification("No weight records entered in the time period for this user!", "Missing Data Values")
                Exit Sub
            End If

            'Second, all the weight information is in a dataset. Info that needs to be displayed on the datagridview
            'first is put into an array, then the array is printed out
            SetupWeightDataGrid()
            Dim sRow() As String
            ' Three slots, in the same order as the three columns that SetupWeightDataGrid adds:
            ' hidden Weight_ID, date, weight.
            ReDim sRow(2)
            For iCtr = 0 To ds.Tables(0).Rows.Count - 1
                sRow(0) = util.DsIntField(ds.Tables(0), iCtr, "Weight_ID", 0)
                sRow(1) = util.FormatDate("#" & util.DsStrField(ds.Tables(0), iCtr, "Weight_Date", False, Nothing) & "#")
                ' IIf evaluates both branches, so both the Pounds and Kilograms columns are read
                ' for every row, whichever unit is shown.
                sRow(2) = IIf(user.Weight_Is_Pounds = True, util.DsStrField(ds.Tables(0), iCtr, "Pounds", False, Nothing), util.DsStrField(ds.Tables(0), iCtr, "Kilograms", False, Nothing))

                dgvWeight.Rows.Add(sRow)
            Next

            'Plot weight dates against weight
            FillChart(ds.Tables(0))

        Catch ex As Exception
            Throw New Exception("frmWeightRpt.DoWeightRpt->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Columns are cleared and re-added on every report. The column named Weight_ID is the one the
    ''' double-click handler reads. Dock Fill overrides the Location and Size set here.
    ''' </summary>
    Private Sub SetupWeightDataGrid()
        Try
            Dim col0 As DataGridViewTextBoxColumn
            Dim col1 As DataGridViewTextBoxColumn
            Dim col2 As DataGridViewTextBoxColumn

            'Prep datagrid
            dgvWeight.Columns.Clear()

            With dgvWeight.ColumnHeadersDefaultCellStyle
                .BackColor = Color.Navy
                .ForeColor = Color.White
                .Font = New System.Drawing.Font(dgvWeight.Font, FontStyle.Bold)
            End With

            With dgvWeight
                .ReadOnly = True
                .Name = "dgvWeight"
                .Location = New System.Drawing.Point(8, 8)
                .Size = New System.Drawing.Size(500, 300)
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
                .CellBorderStyle = DataGridViewCellBorderStyle.Single
                .GridColor = SystemColors.ActiveBorder
                .RowHeadersVisible = True

                'Weight_ID
                col0 = New DataGridViewTextBoxColumn()
                col0.HeaderText = "Weight_ID"
                col0.Name = "Weight_ID"
                col0.Visible = False
                dgvWeight.Columns.Add(col0)

                'Date
                col1 = New DataGridViewTextBoxColumn()
                col1.HeaderText = "Date"
                col1.Name = "Weight_Date"
                dgvWeight.Columns.Add(col1)

                'Pounds or kg depending on whether USER prefers pounds or not to report data
                col2 = New DataGridViewTextBoxColumn()
                col2.HeaderText = IIf(user.Weight_Is_Pounds = True, "Pounds", "Kilograms")
                col2.Name = col2.HeaderText
                dgvWeight.Columns.Add(col2)

                'Stuff
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .MultiSelect = False
                .BackgroundColor = Color.Honeydew
                .Dock = DockStyle.Fill
            End With

        Catch ex As Exception
            Throw New Exception("frmWeightRpt.SetupUsersDataGrid->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Every point gets X = 0. With a Text X axis, ZedGraph places the points by their index and
    ''' takes each label from sLabels, so the row order becomes the left-to-right order. DoWeightRpt
    ''' returns before this on an empty table, so sLabels always has at least one element.
    ''' </summary>
    Private Sub FillChart(ByRef dtblWeight As DataTable)
        Try
            Dim i As Integer
            Dim dt As Date
            Dim Lpoints As New PointPairList
            Dim sLabels() As String

            Dim barObj As BarItem
            Dim curveObj As LineItem

            'Get a reference to the GraphPane instance in the ZedGraphControl
            Dim myPane As GraphPane = zedChrtWeight.GraphPane

            'Clear data before rebuilding chart
            myPane.CurveList.RemoveRange(0, myPane.CurveList.Count)
            ' Removes the bar value labels from the previous chart, which CreateBarLabels adds as
            ' graph objects rather than curves.
            myPane.GraphObjList.Clear()

            'Build xaxis label and data set
            ReDim Preserve sLabels(dtblWeight.Rows.Count - 1)
            For i = 0 To dtblWeight.Rows.Count - 1
                dt = "#" & util.DsStrField(dtblWeight, i, "Weight_Date", False, Nothing) & "#"
                sLabels(i) = util.FormatDate(dt)

                Lpoints.Add(0, util.DsFltField(dtblWeight, i, IIf(user.Weight_Is_Pounds = True, "Pounds", "Kilograms"), 0))
            Next

            'Create chart
            If rdoBar.Checked Then
                'bar chart
                barObj = myPane.AddBar("Weight", Lpoints, Color.Red)
            Else
                'line chart
                curveObj = myPane.AddCurve("Weight", Lpoints, Color.Red)
            End If

            'Fix up some other stuff
            myPane.XAxis.Type = AxisType.Text
            myPane.XAxis.Scale.TextLabels = sLabels
            myPane.XAxis.Scale.FontSpec.Angle = 40
            myPane.XAxis.Title.Text = "Date"
            myPane.YAxis.Title.Text = IIf(user.Weight_Is_Pounds = True, "Pounds", "Kilograms")
            myPane.Title.Text = "Weight Report"

            'Make changes to chart take effect
            zedChrtWeight.AxisChange()
            ' Put labels above bars and set 0 decimal places
            If rdoBar.Checked Then
                ' Must come after AxisChange, because the labels are positioned from the scale
                ' that AxisChange computes. "f0" shows 180.6 as 181.
                BarItem.CreateBarLabels(myPane, False, "f0")
            End If
            zedChrtWeight.Invalidate()

        Catch ex As Exception
            Throw New Exception("frmWeightRpt.FillChart->" & ex.Message, ex)
        End Try
    End Sub

    Private Sub dgvWeight_RowHeaderMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvWeight.RowHeaderMouseDoubleClick, dgvWeight.CellMouseDoubleClick
        Try
            Dim frmWgt As New frmWeight

            'Get selected weight_id from grid
            frmWgt.Weight_ID = dgvWeight.SelectedRows(0).Cells("Weight_ID").Value.ToString

            'Need to set the user id also
            frmWgt.User_ID = iUserID

            'Show frmWeight Form
            frmWgt.ShowDialog()
            frmWgt.Dispose()

            'Repopulate gridview
            DoWeightRpt()

        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not load page.", err.InsertError("frmTextRpt.dgvWeightRpt_RowHeaderMouseDoubleClick->" & ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Switching between Bar and Line raises CheckedChanged on both buttons, so the report is
    ''' rebuilt twice.
    ''' </summary>
    Private Sub rdoBar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoBar.CheckedChanged
        Try
            If bReportCreated Then
                DoWeightRpt()
            End If
        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not load report.", err.InsertError("frmWeightRpt.rdoBar_CheckedChanged->" & ex.Message), "Program Error")
        End Try
    End Sub

    Private Sub rdoLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoLine.CheckedChanged
        Try
            If bReportCreated Then
                DoWeightRpt()
            End If
        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not load report.", err.InsertError("frmWeightRpt.rdoLine_CheckedChanged->" & ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Changes to the date range or the month count only take effect through this button.
    ''' </summary>
    Private Sub cmdCreateRpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreateRpt.Click
        Try
            DoWeightRpt()
        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not load report.", err.InsertError("frmWeightRpt.cmdCreateRpt_Click->" & ex.Message), "Program Error")
        End Try
    End Sub


    Private Sub frmWeightRpt_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        Try
            ResizeChart()
        Catch ex As Exception
            Dim err As New clsErrorHandler
            notify.ErrorNotification("Could not resize chart.", err.InsertError("frmWeightRpt.frmWeightRpt_SizeChanged->" & ex.Message), "Program Error")
        End Try
    End Sub

    Private Sub ResizeChart()
        Try
            'Keeps the chart reasonably sized
            zedChrtWeight.Width = Me.Width - 30
            ' For example, with a form 607 wide and 600 high and the chart at Top 12, the chart
            ' becomes 577 by 368. The 220 leaves room below it for the two 149-high panels.
            zedChrtWeight.Height = Me.Height - zedChrtWeight.Top - 220
            ' Both panels sit 20 px below the chart.
            Panel1.Top = zedChrtWeight.Bottom + 20
            Panel2.Top = zedChrtWeight.Bottom + 20
        Catch ex As Exception
            Throw New Exception("frmWeightRpt.ResizeChart->" & ex.Message, ex)
        End Try
    End Sub

#End Region

#Region "Properties"
    Public WriteOnly Property User_ID() As Integer
        Set(ByVal Value As Integer)
            iUserID = Value
        End Set
    End Property

#End Region
End Class
