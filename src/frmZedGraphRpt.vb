' Charts a user's exercise totals with a ZedGraph control, either for one exercise type or for
' several checked types side by side. The caller sets User_ID and, optionally, Exercise_Type_ID
' before the form loads. Load then creates the helper objects, fills the selection controls and
' draws the default single-type chart. On Create, the checked time period is mapped to a
' clsReports.GraphOptions value and the report table is fetched into dtblRpt.
' AddTimeAndPaceToTable then appends formatted time and pace or speed columns, and one of three
' fill routines rebuilds the pane's series. The shared extype object holds whichever exercise type
' was loaded last and drives the axis titles, colours and pace columns, and dtblRpt is also handed
' to the separate data window when that window is open.
Imports ZedGraph

Public Class frmZedGraphRpt

    Private rpt As clsReports
    Private util As clsUtilityLib
    ''' <summary>
    ''' Holds -1 when no exercise type was passed in. Once the combobox selection changes, it holds
    ''' the ID of the selected type.
    ''' </summary>
    Private iExTypeID As Integer
    Private iUserID As Integer
    ''' <summary>
    ''' Shared exercise-type record. It is reloaded by the combobox handler, by ShowRptTypeBoxes
    ''' and, once per series, by FillMultiChart, so its properties reflect whichever type was loaded
    ''' last.
    ''' </summary>
    Private extype As clsExercise_Types
    Private notify As clsNotify
    ''' <summary>
    ''' Maps the exercise type names shown in the combobox and in the checked list to their IDs. It
    ''' is always read through the default indexer using the item text.
    ''' </summary>
    Private hashExercises As Hashtable
    Private user As clsUsers
    ''' <summary>
    ''' Taken from zedRpt in Load. Every fill routine clears this pane and rebuilds its series.
    ''' </summary>
    Private myPane As GraphPane
    ''' <summary>
    ''' The latest report table, kept so the data window can be filled from it after Create or Show
    ''' Data.
    ''' </summary>
    Private dtblRpt As DataTable

    ''' <summary>
    ''' Modeless data grid window. It is created once in the constructor and replaced in
    ''' cmdShowData_Click if the existing instance can no longer be shown.
    ''' </summary>
    Private frmPlotData As frmPlotData

#Region " Form Events/Variables "

    ''' <summary>
    ''' Starts both IDs at -1 so Load can tell whether the caller set them through the write-only
    ''' properties.
    ''' </summary>
    Sub New()
        MyBase.New()
        InitializeComponent()

        iExTypeID = -1
        iUserID = -1
        frmPlotData = New frmPlotData
    End Sub

    ''' <summary>
    ''' Order matters here: every helper object is created before the lists are filled. Setting
    ''' cbExerciseType.SelectedIndex inside FillExTypeComboBox raises
    ''' cbExerciseType_SelectedIndexChanged, and that handler reads extype, user and notify. Any
    ''' failure is logged through clsErrorHandler and reported to the user rather than escaping the
    ''' event.
    ''' </summary>
    Private Sub frmZedGraphRpt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim errs As clsErrorHandler

        Try
            rpt = New clsReports
            util = New clsUtilityLib
            notify = New clsNotify
            extype = New clsExercise_Types
            user = New clsUsers

            ' Without a user ID the form still loads and only shows a warning. The title stays
            ' unchanged, and later report queries run with a user ID of -1.
            If iUserID = -1 Then
                notify.WarningNotification("Programming Error! No User ID passed in", "Missing Data Values")
            Else
                user.User_ID = iUserID
                user.GetUser()
                Me.Text = "Graph Report (" + user.User_Name + ")"
            End If

            'Fill exercise type and time period comboboxes
            FillExTypeComboBox()
            FillCompareMonthsComboBox()
            FillDateRangeMonthsComboBoxes()
            ' These calls bring the enabled state and visibility of the dependent controls in line
            ' with the radio buttons' initial state before the first chart is drawn.
            ShowOrHideAvgDistPaceBox()
            EnableOrDisableTimeBoxes()
            ' Runs after the combobox is filled, because it reloads extype from the combobox text.
            ShowRptTypeBoxes()

            'get the graphpane created for the zgc
            myPane = zedRpt.GraphPane

            'create the single report type chart to the graph pane
            CreateSingleRptType()
        Catch ex As Exception
            errs = New clsErrorHandler
            notify.ErrorNotification("Could not load page.", errs.InsertError("frmZedGraphRpt.frmZedGraphRpt_Load->" & ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Closes the data window together with this form. Any exception from the data window is
    ''' swallowed so this form's closing always proceeds.
    ''' </summary>
    Private Sub frmZedGraphRpt_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If frmPlotData.DataFormIsOpen Then frmPlotData.Close()
        Catch ex As Exception
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Applies the pane's fonts, titles and scaling. The Y axis autoscales, the X axis has
    ''' automatic min and max turned off, and the control shows point values on hover.
    ''' </summary>
    Private Sub SetupChart()
        Dim ex As Exception

        Try
            'set title
            myPane.Title.IsVisible = True
            myPane.Title.FontSpec.Size = 10
            myPane.Title.FontSpec.IsBold = False

            'modify the legend font
            myPane.Legend.FontSpec.Size = 10

            'Modify the X Axis characteristics
            myPane.XAxis.Title.Text = "Date"
            ' The Date axis type is only a starting value; every fill routine switches the X axis
            ' to Text labels.
            myPane.XAxis.Type = AxisType.Date

            'Modify the Y Axis characteristics
            myPane.YAxis.Title.Text = "Miles"
            myPane.YAxis.MajorGrid.IsVisible = True

            'modify axis fonts
            myPane.XAxis.Title.FontSpec.Size = 10
            myPane.YAxis.Title.FontSpec.Size = 10
            myPane.XAxis.Scale.FontSpec.Size = 10
            myPane.YAxis.Scale.FontSpec.Size = 10

            'do not show zero line
            myPane.YAxis.MajorGrid.IsZeroLine = False

            'align axis labels with ticks marks
            myPane.YAxis.Scale.Align = AlignP.Inside

            'allow for max auto scaling
            myPane.YAxis.Scale.MaxAuto = True
            myPane.YAxis.Scale.MinAuto = True

            myPane.XAxis.Scale.MaxAuto = False
            myPane.XAxis.Scale.MinAuto = False

            zedRpt.IsShowPointValues = True
        Catch ex
            ' Unlike the other helpers, this method shows its error in a message box instead of
            ' rethrowing it.
            MsgBox("frmZedGraphRpt.SetupChart->" & ex.Message)
        End Try
    End Sub

#Region " ExerciseType and CompareMonths ComboBox Events "

    ''' <summary>
    ''' Loads the user's exercise types once and feeds both selection controls: the single-type
    ''' combobox with its name-to-ID lookup, and the multi-type checked list.
    ''' </summary>
    Private Sub FillExTypeComboBox()
        Dim dsExTypes As DataSet
        Dim n As Integer
        Dim bSelected As Boolean

        Try
            dsExTypes = New DataSet
            extype.User_ID = iUserID
            dsExTypes = extype.GetExerciseTypes(True, False)

            util.FillComboBox(cbExerciseType, dsExTypes, hashExercises, "Exercise_Type", "Exercise_Type_ID")

            ' When a type ID was supplied, its name is looked up and selected by exact text. If
            ' that name is not in the list, IndexOf returns -1 and the combobox ends with no
            ' selection. Any change of index raises SelectedIndexChanged.
            If iExTypeID <> -1 Then
                extype.Exercise_Type_ID = iExTypeID
                extype.GetExerciseType()

                cbExerciseType.SelectedIndex = cbExerciseType.Items.IndexOf(extype.Exercise_Type)
            Else
                ' With no exercise types returned, index 0 is out of range, and the exception is
                ' wrapped and surfaces in Load's handler.
                cbExerciseType.SelectedIndex = 0
            End If

            'Fill Checked List Box that allows for multiple report types
            bSelected = False
            For n = 0 To dsExTypes.Tables(0).Rows.Count - 1
                ' The ID field comes back as text and is compared with the integer iExTypeID.
                ' Setting SelectedIndex above has already run the change handler, which updates
                ' iExTypeID to the selected type's ID, so the row for the combobox's type starts
                ' checked.
                bSelected = util.DsStrField(dsExTypes.Tables(0), n, "Exercise_Type_ID", False, Nothing) = iExTypeID

                lstExerciseType.Items.Add(util.DsStrField(dsExTypes.Tables(0), n, "Exercise_Type", False, Nothing), bSelected)
            Next n
        Catch ex As Exception
            Throw New Exception("frmZedGraphRpt.FillExTypeComboBox->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps iExTypeID and extype in step with the combobox and refreshes the average distance
    ''' option for the new type. CreateSingleRptType reads iExTypeID when the report is built.
    ''' </summary>
    Private Sub cbExerciseType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbExerciseType.SelectedIndexChanged
        Dim errs As clsErrorHandler

        Try
            iExTypeID = hashExercises(cbExerciseType.Text)
            extype.Exercise_Type_ID = iExTypeID
            extype.GetExerciseType()

            ShowOrHideAvgDistPaceBox()
        Catch ex As Exception
            errs = New clsErrorHandler
            notify.ErrorNotification("Error changing exercise type.", errs.InsertError("frmZedGraphRpt.cbExerciseType_SelectedIndexChanged->" & ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Enables the distance-based graph options only for types that record distance. Otherwise it
    ''' forces the time option, so neither FillChart's distance path nor FillAvgDistPaceChart is
    ''' taken for such a type.
    ''' </summary>
    Private Sub ShowOrHideAvgDistPaceBox()
        Try
            'show or hide average distance pace radio button
            If extype.Inc_Distance Then
                rdoGraphTime.Enabled = True
                rdoGraphDist.Enabled = True
                rdoAvgDistPace.Enabled = True
                ' Example: a type without pace calculation, for a user who measures in kilometres,
                ' shows "Avg Dist/KPH"; a pace type shows "Avg Dist/Pace".
                rdoAvgDistPace.Text = "Avg Dist/" & IIf(extype.Calculate_Pace, "Pace", IIf(user.Distance_Is_Miles, "M", "K") & "PH")
            Else
                rdoAvgDistPace.Enabled = False
                rdoGraphDist.Enabled = False

                rdoGraphTime.Checked = True
                rdoAvgDistPace.Checked = False
                rdoGraphDist.Checked = False
            End If
        Catch ex As Exception
            Throw New Exception("frmZedGraphRpt.ShowOrHideAvgDistPaceBox->" & ex.Message, ex)
        End Try
    End Sub

    Private Sub FillCompareMonthsComboBox()
        Dim sMonth As String
        Dim ex As Exception

        Try
            ' Month names are added in calendar order, so index 0 is January.
            cbCompareMonths.Items.Add("January")
            cbCompareMonths.Items.Add("February")
            cbCompareMonths.Items.Add("March")
            cbCompareMonths.Items.Add("April")
            cbCompareMonths.Items.Add("May")
            cbCompareMonths.Items.Add("June")
            cbCompareMonths.Items.Add("July")
            cbCompareMonths.Items.Add("August")
            cbCompareMonths.Items.Add("September")
            cbCompareMonths.Items.Add("October")
            cbCompareMonths.Items.Add("November")
            cbCompareMonths.Items.Add("December")

            ' The current month name is formatted with the current culture. FindString matches by
            ' prefix and returns -1, leaving no selection, if that culture's month name is not in
            ' this English list.
            sMonth = Format(Now, "MMMM")
            cbCompareMonths.SelectedIndex = cbCompareMonths.FindString(sMonth)
        Catch ex
            Throw New Exception("frmZedGraphRpt.FillCompareMonthsComboBox->" & ex.Message, ex)
        End Try
    End Sub
#End Region

#Region " DateRange Section "
    ''' <summary>
    ''' Gives the begin and end comboboxes identical "MonthYear" lists from the reports class.
    ''' GetDateForDateRange later parses each entry as a month name, one space, then a year.
    ''' </summary>
    Private Sub FillDateRangeMonthsComboBoxes()
        Dim iRow As Integer
        Dim ds As DataSet
        Dim dtmToday As DateTime
        Dim ex As Exception

        Try
            ds = New DataSet
            ds = rpt.GetAllMonthsFromDB()

            'fill begin and end month comboboxes
            For iRow = 0 To ds.Tables(0).Rows.Count - 1
                cbBeginMonth.Items.Add(util.DsStrField(ds.Tables(0), iRow, "MonthYear", False, Nothing))
                cbEndMonth.Items.Add(util.DsStrField(ds.Tables(0), iRow, "MonthYear", False, Nothing))
            Next iRow

            'if no items are added, add current month/year and select it in begin/end comboboxes
            If cbBeginMonth.Items.Count = 0 Then
                dtmToday = Nothing
                dtmToday = Today

                cbBeginMonth.Items.Add(Format(dtmToday, "MMMM") & " " & Format(dtmToday, "yyyy"))
                cbEndMonth.Items.Add(Format(dtmToday, "MMMM") & " " & Format(dtmToday, "yyyy"))
            End If

            'set the begin and end months to the first item and last item
            cbBeginMonth.SelectedIndex = 0
            cbEndMonth.SelectedIndex = cbEndMonth.Items.Count - 1
        Catch ex
            Throw New Exception("frmZedGraphRpt.FillDateRangeMonthsComboBoxes->" & ex.Message, ex)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Builds the chart for the chosen report type. If the data window is open, it re-runs the
    ''' window's column setup and passes it the new dtblRpt, so the grid and the chart show the same
    ''' data.
    ''' </summary>
    Private Sub cmdCreateRpt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCreateRpt.Click
        Dim errs As clsErrorHandler

        Try
            'get the data based off the options selected. 
            'The clsReports.GetGraphRptData() function is called and fills dtblRpt. This dtbl is then used to
            'populate the chart

            'single exercise report type is being used
            If rdoSingleRptType.Checked Then
                CreateSingleRptType()
            Else
                CreateMultiRptType()
            End If

            If frmPlotData.DataFormIsOpen Then
                Call SetupDataWindow()
                frmPlotData.FillDataGrid(dtblRpt)
            End If
        Catch ex As Exception
            errs = New clsErrorHandler()
            notify.ErrorNotification("Could not create report.", errs.InsertError("frmZedGraphRpt.cmdCreateRpt_Click->" & ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Maps the checked time-period radio button to a GraphOptions value, fetches the single-type
    ''' table, adds the Time and pace columns, and then picks the chart style from the graph option.
    ''' </summary>
    Private Sub CreateSingleRptType()
        Dim dtmBegin As DateTime
        Dim dtmEnd As DateTime
        Dim iRptOption As clsReports.GraphOptions
        Dim sMonth As String

        Try
            ' sMonth and the two dates only carry values for CompareMonths and DateRange. In every
            ' other case sMonth is empty and both dates keep DateTime's default value.
            sMonth = ""
            rpt.User_ID = iUserID
            rpt.Exercise_Type_ID = iExTypeID
            If rdoAllMonths.Checked Then
                iRptOption = clsReports.GraphOptions.AllMonths
            ElseIf rdoCompareYears.Checked Then
                iRptOption = clsReports.GraphOptions.CompareYears
            ElseIf rdoCurrentYear.Checked Then
                iRptOption = clsReports.GraphOptions.CurrentYear
            ElseIf rdoCompareMonths.Checked Then
                iRptOption = clsReports.GraphOptions.CompareMonths
                sMonth = cbCompareMonths.Text
            ElseIf rdoDateRange.Checked Then
                iRptOption = clsReports.GraphOptions.DateRange
                'get the begin and end dates based on the month/year values selected for the range
                dtmBegin = GetDateForDateRange(cbBeginMonth.Text, True)
                dtmEnd = GetDateForDateRange(cbEndMonth.Text, False)
            ElseIf rdoGrandTotal.Checked Then
                iRptOption = clsReports.GraphOptions.GrandTotal
            End If

            dtblRpt = rpt.GetGraphRptData(iRptOption, dtmBegin, dtmEnd, sMonth)
            AddTimeAndPaceToTable(dtblRpt)

            ' With no rows the chart is left untouched, so the previous chart stays on screen.
            ' dtblRpt still holds the empty table for the data window.
            If dtblRpt.Rows.Count > 0 Then
                If Not rdoAvgDistPace.Checked Then
                    Call FillChart(dtblRpt)
                Else
                    Call FillAvgDistPaceChart(dtblRpt)
                End If
            End If
        Catch ex As Exception
            Throw New Exception("frmZedGraphRpt.CreateSingleRptType->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Draws one bar series for the current extype, one bar per table row, labelled by month/year
    ''' or by year. Each bar is either the summed distance or the summed minutes converted to hours.
    ''' </summary>
    Private Sub FillChart(ByRef dtblRpt As DataTable)
        Dim iRow As Integer
        Dim clrChartColor As Color
        Dim list As PointPairList
        Dim myBar As ZedGraph.BarItem
        Dim sXLabels() As String
        Dim ex As Exception

        Try
            list = New PointPairList
            'init the Curvelist ZedGraph object to remove any previously created charts
            myPane.CurveList.RemoveRange(0, myPane.CurveList.Count)
            myPane.GraphObjList.Clear()

            'set the title of the charts
            SetChartTitle()

            'size the X axis label array to one label per row of data
            ReDim Preserve sXLabels(dtblRpt.Rows.Count - 1)

            If Not rdoCompareYears.Checked And Not rdoGrandTotal.Checked Then
                myPane.XAxis.Title.Text = "Month"
            ElseIf rdoCompareYears.Checked Then
                myPane.XAxis.Title.Text = "Year"
            ElseIf rdoGrandTotal.Checked Then
                myPane.XAxis.Title.Text = "Total"
            End If

            ' The distance axis is used only when the type records distance and the time option is
            ' not chosen.
            If extype.Inc_Distance And Not rdoGraphTime.Checked Then
                myPane.YAxis.Title.Text = IIf(user.Distance_Is_Miles, "Miles", "Kilometers")
            Else
                myPane.YAxis.Title.Text = "Hours"
            End If

            'put table data into datasets
            For iRow = 0 To dtblRpt.Rows.Count - 1
                ' Grand Total rows get no label text, so their entries in sXLabels stay Nothing.
                If Not rdoCompareYears.Checked And Not rdoGrandTotal.Checked Then
                    sXLabels(iRow) = util.DsStrField(dtblRpt, iRow, "MonthYear", False, Nothing)
                ElseIf rdoCompareYears.Checked Then
                    sXLabels(iRow) = util.DsStrField(dtblRpt, iRow, "ExYear", False, Nothing)
                ElseIf rdoGrandTotal.Checked Then
                End If

                If extype.Inc_Distance And Not rdoGraphTime.Checked Then
                    ' Each point's X value is 0. Once the axis becomes Text, ZedGraph places bars
                    ' by their order in the list, which pairs each bar with the sXLabels entry at
                    ' the same index.
                    list.Add(0, util.DsFltField(dtblRpt, iRow, IIf(user.Distance_Is_Miles, "SumMiles", "SumKilometers"), 0))
                Else
                    ' Minutes are converted to hours; for example, 90 minutes plots as 1.5.
                    list.Add(0, util.DsFltField(dtblRpt, iRow, "SumExercise_Minutes", 0) / 60)
                End If

            Next iRow

            ' The bar colour comes from the exercise type's stored ARGB value.
            clrChartColor = Color.FromArgb(extype.GetColorValue())
            myBar = myPane.AddBar(extype.Exercise_Type, list, clrChartColor)

            'alter the X axis type to be labels
            myPane.XAxis.Type = AxisType.Text

            'set the labels for X axis
            myPane.XAxis.Scale.TextLabels = sXLabels
            myPane.XAxis.Scale.FontSpec.Angle = 40

            'recalculate axis
            zedRpt.AxisChange()

            ' Bar labels use the "f0" format, so values show without decimals; 1.5 hours, for
            ' example, appears as 2.
            If chkShowLblVals.Checked Then BarItem.CreateBarLabels(myPane, False, "f0")

            'redraw the chart'
            zedRpt.Invalidate()
        Catch ex
            Throw New Exception("frmZedGraphRpt.FillChart->" & ex.Message, ex)
        End Try
    End Sub

    Private Sub SetChartOptions()
        Try
            SetChartTitle()

        Catch ex As Exception
            Throw New Exception("frmZedGraphRpt.SetChartOptions->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Composes the title from the report type and the period. For example, multi type with Date
    ''' Range gives "Multi Exercise Chart (Date Range - &lt;begin&gt; to &lt;end&gt;)", built from
    ''' the two combobox texts.
    ''' </summary>
    Private Sub SetChartTitle()
        Dim errs As Exception

        Try
            If rdoSingleRptType.Checked Then
                myPane.Title.Text = "Single Exercise Chart"
            Else
                myPane.Title.Text = "Multi Exercise Chart"
            End If

            If rdoAllMonths.Checked Then
                myPane.Title.Text &= " (All Months)"
            ElseIf rdoCompareYears.Checked Then
                myPane.Title.Text &= " (Compare Years)"
            ElseIf rdoCurrentYear.Checked Then
                myPane.Title.Text &= " (Current Year)"
            ElseIf rdoCompareMonths.Checked Then
                myPane.Title.Text &= " (Compare Months - " & cbCompareMonths.Text & ")"
            ElseIf rdoDateRange.Checked Then
                myPane.Title.Text &= " (Date Range - " & cbBeginMonth.Text & " to " & cbEndMonth.Text & ")"
            ElseIf rdoGrandTotal.Checked Then
                myPane.Title.Text &= " (Grand Total)"
            End If
        Catch errs
            Throw New Exception("frmZedGraphRpt.SetChartTitle->" & errs.Message, errs)
        End Try
    End Sub

    Private Sub SetChartType()
        Dim errs As Exception

        Try

        Catch errs
            Throw New Exception("frmZedGraphRpt.SetChartType->" & errs.Message, errs)
        End Try
    End Sub

    ''' <summary>
    ''' Draws two series that share one Y axis. The bars are the average distance per exercise
    ''' session, and the filled line is the average pace in minutes or the average speed, read from
    ''' the column AddTimeAndPaceToTable added.
    ''' </summary>
    Private Sub FillAvgDistPaceChart(ByRef dtblRpt As DataTable)
        Dim iRow As Integer
        Dim clrChartColor As Color
        Dim clrLineColor As Color
        Dim list As PointPairList
        Dim listHours As PointPairList
        Dim myBar As ZedGraph.BarItem
        Dim myLine As ZedGraph.LineItem
        Dim sXLabels() As String
        Dim sCalculatedPaceOrSpeed As String
        Dim ex As Exception

        Try
            list = New PointPairList
            listHours = New PointPairList
            'init the Curvelist ZedGraph object to remove any previously created charts
            myPane.CurveList.RemoveRange(0, myPane.CurveList.Count)
            myPane.GraphObjList.Clear()

            'set the title of the charts
            SetChartTitle()

            'size the X axis label array to one label per row of data
            ReDim Preserve sXLabels(dtblRpt.Rows.Count - 1)

            ' This name must match the column created by AddTimeAndPaceToTable, because the loop
            ' below reads the pace or speed values from that column.
            If extype.Calculate_Pace Then
                sCalculatedPaceOrSpeed = "Pace"
            Else
                sCalculatedPaceOrSpeed = IIf(user.Distance_Is_Miles, "M", "K") & "PH"
            End If

            If Not rdoCompareYears.Checked And Not rdoGrandTotal.Checked Then
                myPane.XAxis.Title.Text = "Month"
            ElseIf rdoCompareYears.Checked Then
                myPane.XAxis.Title.Text = "Year"
            ElseIf rdoGrandTotal.Checked Then
                myPane.XAxis.Title.Text = "Total"
            End If

            myPane.YAxis.Title.Text = IIf(user.Distance_Is_Miles, "Miles", "Kilometers")

            'put table data into datasets
            For iRow = 0 To dtblRpt.Rows.Count - 1
                If Not rdoCompareYears.Checked And Not rdoGrandTotal.Checked Then
                    sXLabels(iRow) = util.DsStrField(dtblRpt, iRow, "MonthYear", False, Nothing)
                ElseIf rdoCompareYears.Checked Then
                    ' Compare Years labels are given a leading space.
                    sXLabels(iRow) = " " & util.DsStrField(dtblRpt, iRow, "ExYear", False, Nothing)
                ElseIf rdoGrandTotal.Checked Then
                End If

                ' Average distance is the summed distance divided by ExerciseCount; for example,
                ' 30 miles over 6 sessions plots as 5.
                list.Add(0, util.DsFltField(dtblRpt, iRow, IIf(user.Distance_Is_Miles, "SumMiles", "SumKilometers"), 0) / util.DsIntField(dtblRpt, iRow, "ExerciseCount", 0))

                ' Pace values are stored as text and converted to minutes by util.GetMinutes;
                ' speed values are read directly as numbers.
                If extype.Calculate_Pace Then
                    listHours.Add(0, util.GetMinutes(util.DsStrField(dtblRpt, iRow, sCalculatedPaceOrSpeed, False, Nothing)))
                Else
                    listHours.Add(0, util.DsFltField(dtblRpt, iRow, sCalculatedPaceOrSpeed, 0))
                End If
            Next iRow

            clrChartColor = Color.FromArgb(extype.GetColorValue())
            clrLineColor = Color.Green
            ' Only the RGB parts are compared, so a type coloured green at any alpha gets an
            ' orange line that stays distinct from its bars.
            If clrChartColor.R = clrLineColor.R And clrChartColor.G = clrLineColor.G And clrChartColor.B = clrLineColor.B Then
                clrLineColor = Color.Orange
            End If

            myBar = myPane.AddBar("Avg " & IIf(user.Distance_Is_Miles, "Miles", "Kilometers"), list, clrChartColor)
            myLine = myPane.AddCurve("Avg " & IIf(extype.Calculate_Pace, "Pace", IIf(user.Distance_Is_Miles, "M", "K") & "PH"), listHours, clrLineColor)
            ' The line's area is filled with a gradient from white to the line colour at -45
            ' degrees.
            myLine.Line.Fill = New ZedGraph.Fill(Color.White, clrLineColor, -45)

            'alter the X axis type to be labels
            myPane.XAxis.Type = AxisType.Text

            'set the labels for X axis
            myPane.XAxis.Scale.TextLabels = sXLabels
            myPane.XAxis.Scale.FontSpec.Angle = 40
            ' This combined title replaces the distance-only title set earlier, since both series
            ' share one axis.
            myPane.YAxis.Title.Text = "Avg " & IIf(user.Distance_Is_Miles, "Miles", "Kilometers") & " / " & "Avg " & IIf(extype.Calculate_Pace, "Pace", IIf(user.Distance_Is_Miles, "M", "K") & "PH")

            'recalculate axis
            zedRpt.AxisChange()

            If chkShowLblVals.Checked Then BarItem.CreateBarLabels(myPane, False, "f0")

            'redraw the chart'
            zedRpt.Invalidate()
        Catch ex
            Throw New Exception("frmZedGraphRpt.FillAvgDistPaceChart->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Splits "Month Year" at the first space and returns the first day of that month, or the last
    ''' day when bBegin is False. DaysInMonth supplies the end day; February in a leap year, for
    ''' example, yields 29.
    ''' </summary>
    Private Function GetDateForDateRange(ByVal sMonthYear As String, ByVal bBegin As Boolean) As DateTime
        Dim dtmReturnDate As DateTime
        Dim iMonthVal As Integer
        Dim iIndex As Integer
        Dim sMonth As String
        Dim sYear As String
        Dim ex As Exception

        Try
            iIndex = InStr(sMonthYear, " ")
            ' A value without a space makes iIndex 0, so Left is given -1 and throws. The error is
            ' wrapped and rethrown to the caller.
            sMonth = Strings.Left(sMonthYear, iIndex - 1)
            sYear = Strings.Right(sMonthYear, sMonthYear.Length - iIndex)
            dtmReturnDate = "#01-" & sMonth & "-" & sYear & "#"

            If Not bBegin Then
                ' The month name is converted to its number because DaysInMonth takes a numeric
                ' month.
                iMonthVal = util.GetMonthNum(sMonth)
                dtmReturnDate = "#" & DateTime.DaysInMonth(sYear, iMonthVal) & "-" & sMonth & "-" & sYear & "#"
            End If

            Return dtmReturnDate
        Catch ex
            Throw New Exception("frmZedGraphRpt.GetDateForDateRange->" & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Appends a formatted Time column to every table and, for distance types, a "Pace", "MPH" or
    ''' "KPH" column. Both are filled from each row's summed minutes and distance.
    ''' FillAvgDistPaceChart reads the pace column by the same name.
    ''' </summary>
    Private Sub AddTimeAndPaceToTable(ByRef dtbl As DataTable)
        Dim dc As DataColumn
        Dim iRow As Integer
        Dim sPace As String
        Dim sHour As String
        Dim sExerciseTime As String
        Dim ex As Exception

        Try
            sPace = ""

            'add new needed columns to table
            dc = New DataColumn("Time", GetType(String))
            dtbl.Columns.Add(dc)
            If extype.Inc_Distance Then
                If extype.Calculate_Pace Then
                    sPace = "Pace"
                Else
                    sPace = IIf(user.Distance_Is_Miles, "M", "K") & "PH"
                End If

                dc = New DataColumn(sPace, GetType(String))
                dtbl.Columns.Add(dc)
            End If

            'go through table and calculate time and pace values for each row
            For iRow = 0 To dtbl.Rows.Count - 1
                ' The time text from util.MinutesToString is also the input to GetPace or GetMPH.
                ' Pace and speed are therefore derived from the formatted time, not from the raw
                ' minutes.
                sExerciseTime = util.MinutesToString(util.DsFltField(dtbl, iRow, "SumExercise_Minutes", 0))
                dtbl.Rows(iRow).Item("Time") = sExerciseTime

                If extype.Inc_Distance Then
                    If extype.Calculate_Pace Then
                        sHour = util.GetPace(sExerciseTime, util.DsFltField(dtbl, iRow, IIf(user.Distance_Is_Miles, "SumMiles", "SumKilometers"), 0))
                    Else
                        sHour = util.GetMPH(sExerciseTime, util.DsFltField(dtbl, iRow, IIf(user.Distance_Is_Miles, "SumMiles", "SumKilometers"), 0))
                    End If

                    dtbl.Rows(iRow).Item(sPace) = sHour
                End If
            Next iRow
        Catch ex
            Throw New Exception("frmZedGraphRpt.AddTimeAndPaceToTable->" & ex.Message, ex)
        End Try
    End Sub

#Region " MultipleExercise RptType "

    ''' <summary>
    ''' Uses the same period mapping as CreateSingleRptType. The query, however, receives the
    ''' comma-separated IDs of the checked types from GetSelectedExercises, and the result is always
    ''' charted in hours.
    ''' </summary>
    Private Sub CreateMultiRptType()
        Dim dtmBegin As DateTime
        Dim dtmEnd As DateTime
        Dim iRptOption As clsReports.GraphOptions
        Dim sMonth As String

        Try
            sMonth = ""
            rpt.User_ID = iUserID
            rpt.Exercise_Type_ID = iExTypeID
            If rdoAllMonths.Checked Then
                iRptOption = clsReports.GraphOptions.AllMonths
            ElseIf rdoCompareYears.Checked Then
                iRptOption = clsReports.GraphOptions.CompareYears
            ElseIf rdoCurrentYear.Checked Then
                iRptOption = clsReports.GraphOptions.CurrentYear
            ElseIf rdoCompareMonths.Checked Then
                iRptOption = clsReports.GraphOptions.CompareMonths
                sMonth = cbCompareMonths.Text
            ElseIf rdoDateRange.Checked Then
                iRptOption = clsReports.GraphOptions.DateRange
                'get the begin and end dates based on the month/year values selected for the range
                dtmBegin = GetDateForDateRange(cbBeginMonth.Text, True)
                dtmEnd = GetDateForDateRange(cbEndMonth.Text, False)
            ElseIf rdoGrandTotal.Checked Then
                iRptOption = clsReports.GraphOptions.GrandTotal
            End If

            dtblRpt = rpt.GetMultiGraphRptData(iRptOption, GetSelectedExercises, dtmBegin, dtmEnd, sMonth)

            AddTimeAndPaceToTable(dtblRpt)

            ' As in the single-type path, an empty result leaves the previous chart on screen.
            If dtblRpt.Rows.Count > 0 Then
                Call FillMultiChart(dtblRpt)
            End If
        Catch ex As Exception
            Throw New Exception("frmZedGraphRpt.CreateMultiRptType->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Turns the multi-type table, which has one row per date and exercise type, into one hours
    ''' series per checked type. The series are aligned on a shared list of distinct dates, and any
    ''' date where a type has no row stays at zero.
    ''' </summary>
    Private Sub FillMultiChart(ByRef dtblRpt As DataTable)
        Dim iRow As Integer
        Dim iSubRow As Integer
        Dim bRecordExists As Boolean
        Dim clrChartColor As Color
        Dim aList() As PointPairList
        Dim listRow As PointPairList
        Dim pt As PointPair
        Dim sDateList() As String
        Dim aExerciseTypeList() As String
        Dim sExerciseTypeList As String
        Dim myBar As ZedGraph.BarItem
        Dim iCnt As Integer
        Dim sDate As String
        Dim sField As String
        Dim iColCtr As Integer
        Dim iSubColCtr As Integer
        Dim ex As Exception

        Try
            bRecordExists = False
            listRow = New PointPairList 'list for each date returned from the db
            pt = New PointPair

            'init the Curvelist ZedGraph object to remove any previously created charts
            myPane.CurveList.RemoveRange(0, myPane.CurveList.Count)
            myPane.GraphObjList.Clear()

            'set the title of the charts
            SetChartTitle()

            'set X axis title
            If Not rdoCompareYears.Checked And Not rdoGrandTotal.Checked Then
                myPane.XAxis.Title.Text = "Month"
            ElseIf rdoCompareYears.Checked Then
                myPane.XAxis.Title.Text = "Year"
            ElseIf rdoGrandTotal.Checked Then
                myPane.XAxis.Title.Text = "Total"
            End If

            'This is the string that holds each column that will be included in the chart 
            'X-Axis. This would be: 'month/year' or 'year' and drives the xlabel values
            sField = If(rdoCompareYears.Checked, "ExYear", "MonthYear")

            'get a list of all the dates to be returned for the chart and fill array variable
            ReDim sDateList(0)
            ' Duplicates are dropped only when adjacent, so this relies on rows for the same date
            ' being consecutive. For example, dates A, A, B, B, C give an sDateList of A, B, C.
            iCnt = 0
            For iRow = 0 To dtblRpt.Rows.Count - 1
                bRecordExists = False

                'this is used when not comparing years for each exercise and adding a date twice
                If (iCnt > 0) Then
                    If (sDateList(iCnt - 1) = util.DsStrField(dtblRpt, iRow, sField, False, Nothing)) Then
                        bRecordExists = True
                    End If
                End If

                'only added record if this date does not exist in the array.
                If Not bRecordExists Then
                    ReDim Preserve sDateList(iCnt)
                    sDateList(iCnt) = util.DsStrField(dtblRpt, iRow, sField, False, Nothing)
                    iCnt = iCnt + 1
                End If
            Next iRow

            'redim the rowpairlist variable based on the number of exercise types checked and re-initialize the variable
            ReDim Preserve aList(lstExerciseType.CheckedItems.Count - 1)
            ' Creates one list per checked exercise, pre-filled with a zero point for each date.
            ' Every series then has the same length, and each position lines up with the sDateList
            ' entry at that index.
            For iRow = 0 To aList.Length - 1
                listRow = New PointPairList
                For iSubRow = 0 To sDateList.Length - 1
                    listRow.Add(0, 0)
                Next iSubRow

                aList(iRow) = listRow
            Next iRow

            'At this point, the point pair lists were created but they contain no usable data. 
            '  I need to fill them with the hours for each date/exercise combination
            '  In order to do this, I will loop through each row in the datatable returned 
            '  and retrieve the sum of minutes field and add it, in hours, to the datapointpair list
            '  of the matching exercise type. The dtblRpt table is sorted by date so
            '  when a new date is encountered, the loop for finding the exercise type values can start at that
            '  array element. This will optimize the algorithm a bit in terms of speed, etc.....

            sDate = ""
            ' iSubColCtr remembers where the next date's rows begin, so each table row is scanned
            ' about once. This assumes the rows are in the same date order as sDateList.
            iSubColCtr = 0
            For iRow = 0 To sDateList.Length - 1
                sDate = sDateList(iRow)

                ' Trace: rows (A,Run), (A,Bike), (B,Run). For date A, rows 0 and 1 match and set
                ' Run[0] and Bike[0]. Row 2 differs, so iSubColCtr becomes 2 and the scan for B
                ' starts there, setting Run[1]; Bike[1] stays 0.
                For iSubRow = iSubColCtr To dtblRpt.Rows.Count - 1
                    If sDate = util.DsStrField(dtblRpt, iSubRow, sField, False, Nothing) Then
                        'since we found a date record within the dtblrpt table, loop through each checked
                        'exercise type until we find a matching one. If we find it, then set the
                        'point in the matching list to the hours value
                        For iColCtr = 0 To lstExerciseType.CheckedItems.Count - 1
                            ' The series index follows CheckedItems order, the same order
                            ' GetSelectedExercises uses below, so aList(iColCtr) and the ID at the
                            ' same index refer to the same exercise.
                            If lstExerciseType.CheckedItems(iColCtr) = util.DsStrField(dtblRpt, iSubRow, "Exercise_Type", False, Nothing) Then
                                aList(iColCtr)(iRow) = New PointPair(0, util.DsFltField(dtblRpt, iSubRow, "SumExercise_Minutes", 0) / 60)
                            End If
                        Next iColCtr
                    Else
                        'set the new lists first element in the row pair to the new starting array element
                        iSubColCtr = iSubRow
                        ' The scan stops at the first row with a different date, which is where
                        ' the next date's rows begin.
                        Exit For
                    End If
                Next iSubRow
            Next iRow

            'setup the array that holds each selected exercise type id
            sExerciseTypeList = GetSelectedExercises()

            ' Each ID reloads extype to get the series name and colour, which leaves extype set to
            ' the last checked type afterwards.
            aExerciseTypeList = sExerciseTypeList.Split(",")

            'add each array to the bar series in the pane
            For iRow = 0 To aExerciseTypeList.Length - 1
                extype.Exercise_Type_ID = aExerciseTypeList(iRow)
                extype.GetExerciseType()

                clrChartColor = Color.FromArgb(extype.GetColorValue())
                myBar = myPane.AddBar(extype.Exercise_Type, aList(iRow), clrChartColor)
            Next iRow

            'alter the X axis type to be labels
            myPane.XAxis.Type = AxisType.Text

            'set the labels for X axis
            myPane.XAxis.Scale.TextLabels = sDateList
            myPane.XAxis.Scale.FontSpec.Angle = 40

            myPane.YAxis.Title.Text = "Hours"

            'set the bar charts based on whether or not they are being stacked or not
            If chkStackBars.Checked Then
                ' Stacked bars place each date's exercises on top of one another; clustered bars
                ' place them side by side.
                myPane.BarSettings.Type = BarType.Stack
            Else
                myPane.BarSettings.Type = BarType.Cluster
            End If

            'recalculate axis
            zedRpt.AxisChange()

            If chkShowLblVals.Checked Then
                BarItem.CreateBarLabels(myPane, False, "f0")
            End If

            'redraw the chart'
            zedRpt.Invalidate()
        Catch ex
            Throw New Exception("frmZedGraphRpt.FillChart->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a comma-separated list of the checked types' IDs in checked-list order, for example
    ''' "4,9". It returns an empty string when nothing is checked.
    ''' </summary>
    Private Function GetSelectedExercises() As String
        Dim i As Integer
        Dim sTemp As String
        Dim sIDList As String
        Dim ex As Exception

        Try
            sIDList = ""
            For i = 0 To lstExerciseType.CheckedItems.Count - 1
                sTemp = lstExerciseType.CheckedItems.Item(i).ToString

                'get the ID for the item and create the string of ID's
                If sIDList = "" Then
                    sIDList = hashExercises(sTemp)
                Else
                    sIDList &= "," & hashExercises(sTemp)
                End If
            Next i

            Return sIDList
        Catch ex
            Throw New Exception("frmZedGraphRpt.GetSelectedExercises->" & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a copy of a 2-D string array that keeps only the rows whose first column is not
    ''' Nothing. Both count arguments are inclusive upper bounds, not lengths. The first pass counts
    ''' the kept rows to size the result, and the second copies them in their original order.
    ''' </summary>
    Private Function RemoveEmptyArrayElements(ByRef aRptData As String(,), ByVal iFirstIndexCnt As Integer, ByVal iSecondIndexCnt As Integer) As String(,)
        Dim i As Integer
        Dim x As Integer
        Dim n As Integer
        Dim z As Integer
        Dim sTemp As String(,)
        Dim sReturn As String(,)
        Dim ex As Exception

        Try
            n = 0
            z = 0

            'walk through array and determine how many 
            'non-empty rows there are
            For i = 0 To iFirstIndexCnt
                If aRptData(i, 0) IsNot Nothing Then
                    n += 1
                End If
            Next i

            'redim temp array to only contain record that values
            ReDim sTemp(n - 1, iSecondIndexCnt)

            'fill temp array with only rows that have data in it
            For i = 0 To iFirstIndexCnt
                If aRptData(i, 0) IsNot Nothing Then
                    For x = 0 To iSecondIndexCnt
                        sTemp(z, x) = aRptData(i, x)
                    Next x

                    z += 1
                End If
            Next i

            sReturn = sTemp
            Return sReturn
        Catch ex
            Throw New Exception("frmZedGraphRpt.RemoveEmptyArrayElements->" & ex.Message, ex)
        End Try
    End Function

#End Region

    ''' <summary>
    ''' CheckedChanged fires both for the radio button that gains the check and for the one that
    ''' loses it. Handling Compare Months and Date Range is therefore enough to toggle their extra
    ''' controls on and off.
    ''' </summary>
    Private Sub rdoCompareMonths_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoCompareMonths.CheckedChanged
        Dim errs As clsErrorHandler

        Try
            EnableOrDisableTimeBoxes()
        Catch ex As Exception
            errs = New clsErrorHandler
            notify.ErrorNotification("Error changing time period.", errs.InsertError("frmZedGraphRpt.rdoCompareMonths_CheckedChanged->" & ex.Message), "Program Error")
        End Try
    End Sub

    Private Sub rdoDateRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDateRange.CheckedChanged
        Dim errs As clsErrorHandler

        Try
            EnableOrDisableTimeBoxes()
        Catch ex As Exception
            errs = New clsErrorHandler
            notify.ErrorNotification("Error changing time period.", errs.InsertError("frmZedGraphRpt.rdoDateRange_CheckedChanged->" & ex.Message), "Program Error")
        End Try
    End Sub

    Private Sub EnableOrDisableTimeBoxes()
        Try
            'if the compare months opition is selected, enable the combobox for the month to be compared
            'if the date range option is selected, enable the month/year comboboxes
            cbCompareMonths.Enabled = rdoCompareMonths.Checked
            cbBeginMonth.Enabled = rdoDateRange.Checked
            lblDateRangeTo.Enabled = rdoDateRange.Checked
            cbEndMonth.Enabled = rdoDateRange.Checked
        Catch ex As Exception
            Throw New Exception("frmZedGraphRpt.EnableOrDisableTimeBoxes->" & ex.Message, ex)
        End Try
    End Sub

#Region " SingleExercise and MultiExercise Radio Button Events "

    ''' <summary>
    ''' Switching the report type raises this handler and the multi-type one; ShowRptTypeBoxes gives
    ''' the same result whichever runs.
    ''' </summary>
    Private Sub rdoSingleRptType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSingleRptType.CheckedChanged
        Dim errs As clsErrorHandler

        Try
            ShowRptTypeBoxes()
        Catch ex As Exception
            errs = New clsErrorHandler
            notify.ErrorNotification("Could not change report type.", errs.InsertError("frmZedGraphRpt.rdoSingleRptType_CheckedChanged->" & ex.Message), "Program Error")
        End Try
    End Sub

    Private Sub rdoMultiRptType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoMultiRptType.CheckedChanged
        Dim errs As clsErrorHandler

        Try
            ShowRptTypeBoxes()
        Catch ex As Exception
            errs = New clsErrorHandler
            notify.ErrorNotification("Could not change report type.", errs.InsertError("frmZedGraphRpt.rdoMultiRptType_CheckedChanged->" & ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' In single mode it shows the combobox and the graph option group. In multi mode it shows the
    ''' checked list and the stack option, moved to fixed positions.
    ''' </summary>
    Private Sub ShowRptTypeBoxes()
        Dim bShowSingle As Boolean
        Dim ex As Exception

        Try
            bShowSingle = rdoSingleRptType.Checked
            cbExerciseType.Visible = bShowSingle
            grpGraphSelection.Visible = bShowSingle
            lstExerciseType.Visible = Not bShowSingle
            lstExerciseType.Top = 60
            lstExerciseType.Left = 11
            chkStackBars.Visible = Not bShowSingle
            chkStackBars.Top = 87

            ' Switching to single mode reloads extype from the combobox, because FillMultiChart
            ' leaves extype set to the last checked type. The Nothing check covers calls made
            ' before hashExercises has been assigned.
            If bShowSingle Then
                If hashExercises IsNot Nothing Then
                    extype.Exercise_Type_ID = hashExercises(cbExerciseType.Text)
                    extype.GetExerciseType()
                End If
            End If
        Catch ex
            Throw New Exception("frmZedGraphRpt.ShowRptTypeBoxes->" & ex.Message, ex)
        End Try
    End Sub
#End Region

    Private Sub frmZedGraphRpt_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Dim errs As clsErrorHandler

        Try
            ResizeChart()
        Catch ex As Exception
            errs = New clsErrorHandler()
            notify.ErrorNotification("Could not resize chart.", errs.InsertError("frmZedGraphRpt.frmZedGraphRpt_SizeChanged->" & ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Fits the chart to the form width less 30 pixels and to the height below the chart's top less
    ''' 50.
    ''' </summary>
    Private Sub ResizeChart()
        Try
            zedRpt.Width = Me.Width - 30
            zedRpt.Height = Me.Height - zedRpt.Top - 50
        Catch ex As Exception
            Throw New Exception("frmZedGraphRpt.ResizeChart->" & ex.Message, ex)
        End Try
    End Sub

#Region " Data Form Options "
    ''' <summary>
    ''' Opens the data window only if it is not already open. If setup or Show fails on the existing
    ''' instance, for example because it was closed and disposed, a new instance is created and
    ''' shown instead.
    ''' </summary>
    Private Sub cmdShowData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShowData.Click
        Dim errs As clsErrorHandler

        Try
            If Not frmPlotData.DataFormIsOpen Then
                Try
                    Call SetupDataWindow()
                    frmPlotData.Show()
                Catch ex As Exception
                    frmPlotData = New frmPlotData

                    Call SetupDataWindow()
                    frmPlotData.Show()
                End Try

                ' The grid is filled from dtblRpt only after SetupDataWindow has configured its
                ' columns.
                frmPlotData.FillDataGrid(dtblRpt)
            End If
        Catch ex As Exception
            errs = New clsErrorHandler()
            notify.ErrorNotification("Could not show data.", errs.InsertError("frmZedGraphRpt.cmdShowData_Click->" & ex.Message), "Program Error")
        End Try
    End Sub

    ''' <summary>
    ''' Passes the current mode and unit flags to the data window before its column setup, so it
    ''' must run before each FillDataGrid call.
    ''' </summary>
    Private Sub SetupDataWindow()
        Try
            frmPlotData.MultiRptType = rdoMultiRptType.Checked
            frmPlotData.GrandTotal = rdoGrandTotal.Checked
            frmPlotData.Inc_Distance = extype.Inc_Distance
            frmPlotData.CompareYears = rdoCompareYears.Checked
            frmPlotData.Distance_Is_Miles = user.Distance_Is_Miles
            frmPlotData.Calculate_Pace = extype.Calculate_Pace

            frmPlotData.SetupDataGridColumns()
        Catch ex As Exception
            Throw New Exception("frmZedGraphRpt.SetupDataWindow->" & ex.Message, ex)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Must be set before the form loads. Load preselects this type in the combobox, and it starts
    ''' checked in the multi-type list.
    ''' </summary>
    Public WriteOnly Property Exercise_Type_ID() As Integer
        Set(ByVal Value As Integer)
            iExTypeID = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before the form loads. If it is left at -1, Load only shows a warning.
    ''' </summary>
    Public WriteOnly Property User_ID() As Integer
        Set(ByVal Value As Integer)
            iUserID = Value
        End Set
    End Property

End Class
