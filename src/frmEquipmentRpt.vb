' Shows one user's equipment for a chosen exercise type as grid rows and as a bar chart of hours
' or distance per make and model. The caller sets User_ID, and optionally Exercise_Type_ID, before
' the form loads. Load reads the user and fills the exercise-type combo box. A selection change
' reloads that type and calls DoEquipmentRpt, which rebuilds the grid columns, the rows and the
' chart, and both check boxes rerun the same report. hashExercises links combo text to a type ID,
' and errors from inner methods are rethrown with the method name prefixed, then logged and shown
' by the event handlers.
#Region " Namespace Imports "
Option Explicit On
Imports System
Imports System.Drawing.Drawing2D
Imports System.Drawing.Color
Imports ZedGraph
#End Region

''' <summary>
''' Class frmEquipmentRpt.
''' Implements the <see cref="System.Windows.Forms.Form" />
''' </summary>
''' <seealso cref="System.Windows.Forms.Form" />
Public Class frmEquipmentRpt
    Inherits System.Windows.Forms.Form

#Region " Class Level Variables "
    Private util As clsUtilityLib
    ''' <summary>
    ''' -1 means no preset type, so the combo box starts at its first item; otherwise it is replaced
    ''' by the selected item's ID in the selection handler.
    ''' </summary>
    Private iExTypeID As Integer
    ''' <summary>
    ''' -1 means no user was supplied; Load then throws and no exercise types are loaded.
    ''' </summary>
    Private iUserID As Integer
    ''' <summary>
    ''' Holds the currently selected exercise type; its Inc_Distance decides whether the distance
    ''' column and distance chart are used, and Calendar_Color colours the bars.
    ''' </summary>
    Private extype As clsExercise_Types
    Private notify As clsNotify
    ''' <summary>
    ''' Passed to util.FillComboBox with the Exercise_Type and Exercise_Type_ID column names, and
    ''' later indexed by cbExerciseType.Text to get the type ID back.
    ''' </summary>
    Private hashExercises As Hashtable
    Private rpt As clsReports
    ''' <summary>
    ''' Loaded once in Load; Distance_Is_Miles chooses between the Miles and Kilometers columns for
    ''' the grid, the chart and the axis title.
    ''' </summary>
    Private user As clsUsers

#End Region

#Region " Constructors "
    ''' <summary>
    ''' Initializes a new instance of the <see cref="frmEquipmentRpt"/> class.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        iExTypeID = -1
        ' Both IDs keep the -1 sentinel until the public properties replace it; Load and
        ' FillExTypeComboBox test for it.
        iUserID = -1
    End Sub
#End Region

#Region " Form Code "
    ''' <summary>
    ''' Handles the Load event of the frmEquipmentRpt control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs" /> instance containing the event data.</param>
    Private Sub frmEquipmentRpt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            util = New clsUtilityLib
            notify = New clsNotify
            extype = New clsExercise_Types
            rpt = New clsReports
            user = New clsUsers
            ' User_ID must be set before the form is shown; the throw below lands in this method's
            ' Catch, so the user sees an error and the combo box stays empty.
            If iUserID <> -1 Then
                user.User_ID = iUserID
                user.GetUser()
                Me.Text = "Equipment Report (" & user.User_Name & ")"
            Else
                Throw New Exception("Programming Error! No User ID passed in to the form.")
            End If

            ' Filling the combo box can set its SelectedIndex, which raises the selection handler
            ' and so produces the first report.
            FillExTypeComboBox()
        Catch myex As Exception
            ' InsertError's return value is passed into ErrorNotification along with the message,
            ' so each reported failure is also recorded.
            Dim errHndlr As clsErrorHandler
            errHndlr = New clsErrorHandler
            notify.ErrorNotification("Could not load page.", _
                errHndlr.InsertError("frmEquipmentRpt.frmEquipmentRpt_Load->" & _
                myex.Message), "Program Error")
        End Try
    End Sub
    ''' <summary>
    ''' Fills the combo box holding all of the exercise types
    ''' that can be selected.
    ''' </summary>
    Private Sub FillExTypeComboBox()
        Dim ds As DataSet
        Try
            ds = New DataSet
            If iUserID <> -1 Then
                extype.User_ID = iUserID
                ' The first argument is True only when no exercise type was preset by the caller.
                ds = extype.GetExerciseTypesWithInclude(iExTypeID = -1, _
                    False, clsExercise_Types.ExTypeWithWhat.Equipment)

                util.FillComboBox(cbExerciseType, ds, hashExercises, "Exercise_Type", "Exercise_Type_ID")
                ' With no preset, the first item (when there is one) is selected; otherwise the
                ' preset type is loaded so its name can be found in the list.
                If iExTypeID = -1 Then
                    ' Set the selected item to the first one in the list, when there is one
                    If cbExerciseType.Items.Count > 0 Then cbExerciseType.SelectedIndex = 0
                    cbExerciseType.Enabled = True
                Else
                    extype.Exercise_Type_ID = iExTypeID
                    extype.GetExerciseType()
                    ' IndexOf matches the item by the type's name and returns -1 when the name is
                    ' not listed, which the next check turns into the first item.
                    cbExerciseType.SelectedIndex = cbExerciseType.Items.IndexOf(extype.Exercise_Type)
                    If cbExerciseType.SelectedIndex < 0 Then
                        cbExerciseType.SelectedIndex = 0
                    End If
                End If
            Else
                notify.WarningNotification("No User ID was passed in to this form. Cannot retrieve Exercises!", "Missing Data Values")
            End If


        Catch myex As Exception
            ' Wraps the original exception as the inner exception so the calling handler logs the
            ' prefixed chain.
            Throw New Exception("frmExerciseTypes.FillExTypeComboBox->" & _
                myex.Message, myex)
        End Try
    End Sub
    ''' <summary>
    ''' Displays the Equipment report. Fills the datagridview and the
    ''' chart.
    ''' </summary>
    Private Sub DoEquipmentRpt()
        Dim dtblEquipment As DataTable
        Dim i As Integer
        Dim aVals() As String
        Try
            dtblEquipment = New DataTable
            i = 0
            ' Old rows are removed before the columns are rebuilt, so a changed column count never
            ' meets leftover rows.
            dgvEquipment.Rows.Clear()

            rpt.User_ID = iUserID
            ' The type ID comes from the combo text through hashExercises rather than from
            ' iExTypeID.
            rpt.Exercise_Type_ID = CInt(hashExercises(cbExerciseType.Text))

            ' The argument is True while Show All is unchecked.
            dtblEquipment = rpt.GetEquipmentRpt(chkShowAll.Checked = False)
            ' Returns before FillChart, so on an empty result the chart is only emptied.
            If dtblEquipment.Rows.Count = 0 Then
                dgvEquipment.Rows.Clear()
                zedChrtEquipment.GraphPane.CurveList.Clear()
                zedChrtEquipment.GraphPane.GraphObjList.Clear()
                zedChrtEquipment.Refresh()
                notify.WarningNotification("No Equipment defined for this exercise", _
                    "Missing Data Values")
                Exit Sub
            Else
                ' Columns are rebuilt on every run because the distance column depends on the type
                ' selected now.
                SetupEquipmentDataGrid()

                ' The array length must equal the column count: indices 0 to 7 give eight values
                ' when the distance column exists, 0 to 6 give seven otherwise.
                If extype.Inc_Distance Then
                    ReDim aVals(7)
                Else
                    ReDim aVals(6)
                End If
                For i = 0 To dtblEquipment.Rows.Count - 1
                    aVals(0) = CStr(util.DsIntField(dtblEquipment, i, "Equipment_ID", 0))
                    aVals(1) = util.DsStrField(dtblEquipment, i, "Equipment_Make", False)
                    aVals(2) = util.DsStrField(dtblEquipment, i, "Equipment_Model", False)
                    aVals(3) = util.DsStrField(dtblEquipment, i, "Equipment_Type", False)
                    ' Cost is formatted with optional digits, so 1234.5 becomes "$1,234.5".
                    aVals(4) = "$" & Format(util.DsFltField(dtblEquipment, i, _
                        "Equipment_Cost", 0#), "#,###.##")
                    ' The stored date string is wrapped in # before CDate; a value CDate cannot
                    ' read raises an exception that ends the whole report.
                    aVals(5) = util.FormatDate(CDate("#" & util.DsStrField(dtblEquipment, i, _
                        "Purchase_Date", False) & "#"))
                    ' The grid shows the stored time text, while the chart uses Exercise_Minutes
                    ' instead.
                    aVals(6) = util.DsStrField(dtblEquipment, i, "Exercise_Time", False)
                    If extype.Inc_Distance Then
                        ' The column name picked by the user's unit is the same one
                        ' SetupEquipmentDataGrid and FillChart use.
                        aVals(7) = util.DsStrField(dtblEquipment, i, _
                            CStr(IIf(user.Distance_Is_Miles, "Miles", "Kilometers")), False)
                    End If
                    dgvEquipment.Rows.Add(aVals)
                Next
            End If
            ' Only reached when rows exist, since the empty case exits above.
            FillChart(dtblEquipment)

        Catch myex As Exception
            Throw New Exception("frmEquipmentRpt.DoEquipmentRpt->" & _
                myex.Message, myex)
        End Try
    End Sub
    ''' <summary>
    ''' Sets up equipment data grid.
    ''' </summary>
    Private Sub SetupEquipmentDataGrid()
        Dim colEquipment_ID As DataGridViewTextBoxColumn
        Dim colMake As DataGridViewTextBoxColumn
        Dim colModel As DataGridViewTextBoxColumn
        Dim colType As DataGridViewTextBoxColumn
        Dim colCost As DataGridViewTextBoxColumn
        Dim colPurchaseDt As DataGridViewTextBoxColumn
        Dim colTotalTime As DataGridViewTextBoxColumn
        Dim colTotalDistance As DataGridViewTextBoxColumn
        Try
            ' Clearing first stops repeated runs from appending duplicate columns.
            dgvEquipment.Columns.Clear()
            With dgvEquipment.ColumnHeadersDefaultCellStyle
                .BackColor = Navy
                .ForeColor = White
                .Font = New Font(dgvEquipment.Font, FontStyle.Bold)
            End With
         
            With dgvEquipment
                .EditMode = DataGridViewEditMode.EditOnEnter
                .Name = "dgvEquipment"
                .Location = New Point(8, 8)
                .Size = New Size(500, 300)
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
                .CellBorderStyle = DataGridViewCellBorderStyle.Single
                .GridColor = SystemColors.ActiveBorder
                .RowHeadersVisible = False

                ' The hidden ID column keeps aVals(0) aligned with the first column, so each value
                ' lands under the right header.
                colEquipment_ID = New DataGridViewTextBoxColumn
                colEquipment_ID.HeaderText = "Equipment_ID"
                colEquipment_ID.Name = "Equipment_ID"
                colEquipment_ID.Visible = False
                dgvEquipment.Columns.Add(colEquipment_ID)

                colMake = New DataGridViewTextBoxColumn
                colMake.HeaderText = "Make"
                colMake.Name = "Equipment_Make"
                dgvEquipment.Columns.Add(colMake)

                colModel = New DataGridViewTextBoxColumn
                colModel.HeaderText = "Model"
                colModel.Name = "Equipment_Model"
                dgvEquipment.Columns.Add(colModel)

                colType = New DataGridViewTextBoxColumn
                colType.HeaderText = "Type"
                colType.Name = "Equipment_Type"
                dgvEquipment.Columns.Add(colType)

                colCost = New DataGridViewTextBoxColumn
                colCost.HeaderText = "Cost"
                colCost.Name = "Equipment_Cost"
                dgvEquipment.Columns.Add(colCost)

                colPurchaseDt = New DataGridViewTextBoxColumn
                colPurchaseDt.HeaderText = "Purchase Date"
                colPurchaseDt.Name = "Purchase_Date"
                dgvEquipment.Columns.Add(colPurchaseDt)

                colTotalTime = New DataGridViewTextBoxColumn
                colTotalTime.HeaderText = "Total Time"
                colTotalTime.Name = "Exercise_Time"
                dgvEquipment.Columns.Add(colTotalTime)

                ' Added last and only for distance types, matching aVals(7) in DoEquipmentRpt.
                If extype.Inc_Distance AndAlso iUserID <> -1 Then
                    colTotalDistance = New DataGridViewTextBoxColumn
                    colTotalDistance.HeaderText = CStr(IIf(user.Distance_Is_Miles, "Total Miles", "Total Kilometers"))
                    colTotalDistance.Name = CStr(IIf(user.Distance_Is_Miles, "Miles", "Kilometers"))
                    dgvEquipment.Columns.Add(colTotalDistance)
                End If


                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .MultiSelect = False
                .BackgroundColor = Honeydew
                .Dock = DockStyle.Fill
            End With

        Catch myex As Exception
            Throw New Exception("frmEquipmentRpt.SetupUsersDataGrid->" & _
                myex.Message, myex)
        End Try

    End Sub
    ''' <summary>
    ''' Fill the equipment chart.
    ''' </summary>
    ''' <param name="dtblEquipment">The DataTable holding the equipment.</param>
    Private Sub FillChart(ByRef dtblEquipment As DataTable)
        ' Builds one bar per table row, valued either in the user's distance unit or in hours,
        ' with make-model text labels on the X axis.
        Dim i As Integer
        Dim pts As PointPairList
        Dim bar As BarItem
        Dim pane As GraphPane
        Dim aXAxis() As String


        Try
            pts = New PointPairList
            pane = zedChrtEquipment.GraphPane()

            ' Remove anything previously in the graph
            pane.CurveList.RemoveRange(0, pane.CurveList.Count)
            ' Old curves and graph objects, including earlier bar labels, are removed so bars do
            ' not stack across runs.
            pane.GraphObjList.Clear()

            ' One label slot per row; label i belongs to bar i.
            ReDim Preserve aXAxis(dtblEquipment.Rows.Count - 1)

            ' Distance is charted only for a distance type with Graph Time unchecked; every other
            ' case charts hours.
            If extype.Inc_Distance And Not chkGraphTime.Checked Then
                pane.YAxis.Title.Text = CStr(IIf(user.Distance_Is_Miles, "Miles", "Kilometers"))
            Else
                pane.YAxis.Title.Text = "Hours"
            End If
            For i = 0 To dtblEquipment.Rows.Count - 1
                aXAxis(i) = util.DsStrField(dtblEquipment, i, "Equipment_Make", _
                    False) & " - " & util.DsStrField(dtblEquipment, i, _
                    "Equipment_Model", False)
                If extype.Inc_Distance And Not chkGraphTime.Checked Then
                    ' Every point gets X = 0; with the Text axis set below, bars are placed by
                    ' their order in the list, which matches the label order in aXAxis.
                    pts.Add(0, util.DsFltField(dtblEquipment, i, _
                        CStr(IIf(user.Distance_Is_Miles, "Miles", "Kilometers")), 0))
                Else
                    ' Minutes become hours, so 90 minutes charts as 1.5.
                    pts.Add(0, util.DsFltField(dtblEquipment, i, "Exercise_Minutes", 0) / 60)
                End If
            Next
            ' A single bar series holds all equipment and takes the exercise type's colour.
            bar = pane.AddBar("Make/Model", pts, extype.Calendar_Color)
            pane.XAxis.Type = AxisType.Text
            pane.XAxis.Scale.TextLabels = aXAxis
            ' Labels are drawn at 40 degrees so long make-model text can fit.
            pane.XAxis.Scale.FontSpec.Angle = 40
            pane.XAxis.Title.Text = "Equipment Make/Model"
            pane.Title.Text = "Equipment Report"

            ' Scales are recalculated for the new data before bar labels are created, since the
            ' labels are placed from the scaled bar values.
            zedChrtEquipment.AxisChange()

            ' "f0" prints each bar's value with no decimals.
            BarItem.CreateBarLabels(pane, False, "f0")
            zedChrtEquipment.Invalidate()
        Catch myex As Exception
            Throw New Exception("frmEquipmentRpt.FillChart->" & _
                myex.Message, myex)
        End Try
    End Sub
#End Region

#Region " Control Events "
    ''' <summary>
    ''' Handles the SelectedIndexChanged event of the cbExerciseType control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs" /> instance containing the event data.</param>
    Private Sub cbExerciseType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbExerciseType.SelectedIndexChanged
        Try
            ' The type is reloaded here so Inc_Distance and Calendar_Color match the new selection
            ' before the report runs.
            iExTypeID = CInt(hashExercises(cbExerciseType.Text))
            extype.Exercise_Type_ID = iExTypeID
            extype.GetExerciseType()
            ' Graph Time only applies to distance types; clearing it for other types keeps
            ' FillChart on hours.
            If extype.Inc_Distance Then
                chkGraphTime.Visible = True
            Else
                chkGraphTime.Visible = False
                ' If the box was checked, clearing it raises its CheckedChanged handler, which
                ' runs the report once before the call below.
                chkGraphTime.Checked = False
            End If
            DoEquipmentRpt()
        Catch myex As Exception
            Dim errHndlr As clsErrorHandler
            errHndlr = New clsErrorHandler
            notify.ErrorNotification("Could not load page.", _
                errHndlr.InsertError("frmEquipmentRpt.cbExerciseType_SelectedIndexChanged->" & _
                myex.Message), "Program Error")
        End Try
    End Sub
    ''' <summary>
    ''' Handles the CheckedChanged event of the chkShowAll control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs" /> instance containing the event data.</param>
    Private Sub chkShowAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowAll.CheckedChanged
        Try
            ' Reruns the report so the changed Show All flag reaches GetEquipmentRpt.
            DoEquipmentRpt()
        Catch myex As Exception
            Dim errHndlr As clsErrorHandler
            errHndlr = New clsErrorHandler
            notify.ErrorNotification("Could not load page.", _
                errHndlr.InsertError("frmEquipmentRpt.chkShowAll_CheckedChanged->" & _
                myex.Message), "Program Error")
        End Try
    End Sub
    ''' <summary>
    ''' Handles the CheckedChanged event of the chkGraphTime control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs" /> instance containing the event data.</param>
    Private Sub chkGraphTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGraphTime.CheckedChanged
        Try
            ' Reruns the report so the chart switches between distance and hours.
            DoEquipmentRpt()
        Catch myex As Exception
            Dim errHndlr As clsErrorHandler
            errHndlr = New clsErrorHandler
            notify.ErrorNotification("Could not load page.", _
                errHndlr.InsertError("frmEquipmentRpt.chkGraphTime_CheckedChanged->" & _
                myex.Message), "Program Error")
        End Try
    End Sub
    ''' <summary>
    ''' Handles the SizeChanged event of the frmEquipmentRpt control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs" /> instance containing the event data.</param>
    Private Sub frmEquipmentRpt_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        Try
            ' Errors are reported here because ResizeChart only rethrows.
            ResizeChart()
        Catch myex As Exception
            Dim errHndlr As clsErrorHandler
            errHndlr = New clsErrorHandler
            notify.ErrorNotification("Could not resize chart.", _
                errHndlr.InsertError("frmEquipmentRpt.frmEquipmentRpt_SizeChanged->" & _
                myex.Message), "Program Error")
        End Try
    End Sub
    ''' <summary>
    ''' Resizes the chart when when form size changes.
    ''' </summary>
    Private Sub ResizeChart()
        Try
            ' Example: a form 800 wide and 600 high with the chart top at 50 gives a chart 770
            ' wide and 300 high, ending at 350.
            zedChrtEquipment.Width = Me.Width - 30
            zedChrtEquipment.Height = Me.Height - zedChrtEquipment.Top - 250
            ' The panel sits 20 pixels below the chart's bottom and takes its width, so in that
            ' example it starts at 370.
            Panel1.Top = zedChrtEquipment.Bottom + 20
            Panel1.Width = zedChrtEquipment.Width
        Catch myex As Exception
            Throw New Exception("frmEquipmentRpt.ResizeChart->" & _
                myex.Message, myex)
        End Try
    End Sub
#End Region

#Region " Public Properties "
    ''' <summary>
    ''' Sets the exercise type id.
    ''' </summary>
    ''' <value>The exercise type id.</value>
    Public WriteOnly Property Exercise_Type_ID() As Integer
        Set(ByVal Value As Integer)
            ' Read when the combo box is filled during Load, so it must be set before the form is
            ' shown to choose the starting type.
            iExTypeID = Value
        End Set
    End Property
    ''' <summary>
    ''' Sets the user id.
    ''' </summary>
    ''' <value>The user id.</value>
    Public WriteOnly Property User_ID() As Integer
        Set(ByVal Value As Integer)
            ' Must be set before the form loads, or Load raises its error and no exercise types
            ' are loaded.
            iUserID = Value
        End Set
    End Property
#End Region

End Class
