<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZedGraphRpt
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmZedGraphRpt))
        Me.zedRpt = New ZedGraph.ZedGraphControl()
        Me.grpGraphSelection = New System.Windows.Forms.GroupBox()
        Me.rdoAvgDistPace = New System.Windows.Forms.RadioButton()
        Me.rdoGraphTime = New System.Windows.Forms.RadioButton()
        Me.rdoGraphDist = New System.Windows.Forms.RadioButton()
        Me.grpRptType = New System.Windows.Forms.GroupBox()
        Me.rdoMultiRptType = New System.Windows.Forms.RadioButton()
        Me.rdoSingleRptType = New System.Windows.Forms.RadioButton()
        Me.grpTimePeriod = New System.Windows.Forms.GroupBox()
        Me.lblDateRangeTo = New System.Windows.Forms.Label()
        Me.cbEndMonth = New System.Windows.Forms.ComboBox()
        Me.cbBeginMonth = New System.Windows.Forms.ComboBox()
        Me.cbCompareMonths = New System.Windows.Forms.ComboBox()
        Me.rdoGrandTotal = New System.Windows.Forms.RadioButton()
        Me.rdoDateRange = New System.Windows.Forms.RadioButton()
        Me.rdoCompareMonths = New System.Windows.Forms.RadioButton()
        Me.rdoCurrentYear = New System.Windows.Forms.RadioButton()
        Me.rdoCompareYears = New System.Windows.Forms.RadioButton()
        Me.rdoAllMonths = New System.Windows.Forms.RadioButton()
        Me.lstExerciseType = New System.Windows.Forms.CheckedListBox()
        Me.cmdCreateRpt = New System.Windows.Forms.Button()
        Me.cbExerciseType = New System.Windows.Forms.ComboBox()
        Me.cmdShowData = New System.Windows.Forms.Button()
        Me.chkShowLblVals = New System.Windows.Forms.CheckBox()
        Me.chkStackBars = New System.Windows.Forms.CheckBox()
        Me.grpGraphSelection.SuspendLayout()
        Me.grpRptType.SuspendLayout()
        Me.grpTimePeriod.SuspendLayout()
        Me.SuspendLayout()
        '
        'zedRpt
        '
        Me.zedRpt.EditButtons = System.Windows.Forms.MouseButtons.Left
        Me.zedRpt.EditModifierKeys = System.Windows.Forms.Keys.Alt
        Me.zedRpt.IsAutoScrollRange = False
        Me.zedRpt.IsEnableHEdit = False
        Me.zedRpt.IsEnableHPan = True
        Me.zedRpt.IsEnableHZoom = True
        Me.zedRpt.IsEnableVEdit = False
        Me.zedRpt.IsEnableVPan = True
        Me.zedRpt.IsEnableVZoom = True
        Me.zedRpt.IsPrintFillPage = True
        Me.zedRpt.IsPrintKeepAspectRatio = True
        Me.zedRpt.IsScrollY2 = False
        Me.zedRpt.IsShowContextMenu = True
        Me.zedRpt.IsShowCopyMessage = True
        Me.zedRpt.IsShowCursorValues = False
        Me.zedRpt.IsShowHScrollBar = False
        Me.zedRpt.IsShowPointValues = False
        Me.zedRpt.IsShowVScrollBar = False
        Me.zedRpt.IsSynchronizeXAxes = False
        Me.zedRpt.IsSynchronizeYAxes = False
        Me.zedRpt.IsZoomOnMouseCenter = False
        Me.zedRpt.LinkButtons = System.Windows.Forms.MouseButtons.Left
        Me.zedRpt.LinkModifierKeys = System.Windows.Forms.Keys.Alt
        Me.zedRpt.Location = New System.Drawing.Point(10, 155)
        Me.zedRpt.Name = "zedRpt"
        Me.zedRpt.PanButtons = System.Windows.Forms.MouseButtons.Left
        Me.zedRpt.PanButtons2 = System.Windows.Forms.MouseButtons.Middle
        Me.zedRpt.PanModifierKeys = System.Windows.Forms.Keys.Shift
        Me.zedRpt.PanModifierKeys2 = System.Windows.Forms.Keys.None
        Me.zedRpt.PointDateFormat = "g"
        Me.zedRpt.PointValueFormat = "G"
        Me.zedRpt.ScrollMaxX = 0.0R
        Me.zedRpt.ScrollMaxY = 0.0R
        Me.zedRpt.ScrollMaxY2 = 0.0R
        Me.zedRpt.ScrollMinX = 0.0R
        Me.zedRpt.ScrollMinY = 0.0R
        Me.zedRpt.ScrollMinY2 = 0.0R
        Me.zedRpt.Size = New System.Drawing.Size(733, 506)
        Me.zedRpt.TabIndex = 0
        Me.zedRpt.ZoomButtons = System.Windows.Forms.MouseButtons.Left
        Me.zedRpt.ZoomButtons2 = System.Windows.Forms.MouseButtons.None
        Me.zedRpt.ZoomModifierKeys = System.Windows.Forms.Keys.None
        Me.zedRpt.ZoomModifierKeys2 = System.Windows.Forms.Keys.None
        Me.zedRpt.ZoomStepFraction = 0.1R
        '
        'grpGraphSelection
        '
        Me.grpGraphSelection.Controls.Add(Me.rdoAvgDistPace)
        Me.grpGraphSelection.Controls.Add(Me.rdoGraphTime)
        Me.grpGraphSelection.Controls.Add(Me.rdoGraphDist)
        Me.grpGraphSelection.Location = New System.Drawing.Point(11, 87)
        Me.grpGraphSelection.Name = "grpGraphSelection"
        Me.grpGraphSelection.Size = New System.Drawing.Size(239, 47)
        Me.grpGraphSelection.TabIndex = 30
        Me.grpGraphSelection.TabStop = False
        Me.grpGraphSelection.Text = "Graph Selection"
        '
        'rdoAvgDistPace
        '
        Me.rdoAvgDistPace.AutoSize = True
        Me.rdoAvgDistPace.Location = New System.Drawing.Point(134, 20)
        Me.rdoAvgDistPace.Name = "rdoAvgDistPace"
        Me.rdoAvgDistPace.Size = New System.Drawing.Size(95, 17)
        Me.rdoAvgDistPace.TabIndex = 2
        Me.rdoAvgDistPace.Text = "Avg Dist/Pace"
        Me.rdoAvgDistPace.UseVisualStyleBackColor = True
        '
        'rdoGraphTime
        '
        Me.rdoGraphTime.AutoSize = True
        Me.rdoGraphTime.Location = New System.Drawing.Point(80, 20)
        Me.rdoGraphTime.Name = "rdoGraphTime"
        Me.rdoGraphTime.Size = New System.Drawing.Size(48, 17)
        Me.rdoGraphTime.TabIndex = 1
        Me.rdoGraphTime.Text = "Time"
        Me.rdoGraphTime.UseVisualStyleBackColor = True
        '
        'rdoGraphDist
        '
        Me.rdoGraphDist.AutoSize = True
        Me.rdoGraphDist.Checked = True
        Me.rdoGraphDist.Location = New System.Drawing.Point(7, 20)
        Me.rdoGraphDist.Name = "rdoGraphDist"
        Me.rdoGraphDist.Size = New System.Drawing.Size(67, 17)
        Me.rdoGraphDist.TabIndex = 0
        Me.rdoGraphDist.TabStop = True
        Me.rdoGraphDist.Text = "Distance"
        Me.rdoGraphDist.UseVisualStyleBackColor = True
        '
        'grpRptType
        '
        Me.grpRptType.Controls.Add(Me.rdoMultiRptType)
        Me.grpRptType.Controls.Add(Me.rdoSingleRptType)
        Me.grpRptType.Location = New System.Drawing.Point(11, 10)
        Me.grpRptType.Name = "grpRptType"
        Me.grpRptType.Size = New System.Drawing.Size(231, 44)
        Me.grpRptType.TabIndex = 29
        Me.grpRptType.TabStop = False
        Me.grpRptType.Text = "Report Type"
        '
        'rdoMultiRptType
        '
        Me.rdoMultiRptType.AutoSize = True
        Me.rdoMultiRptType.Location = New System.Drawing.Point(111, 18)
        Me.rdoMultiRptType.Name = "rdoMultiRptType"
        Me.rdoMultiRptType.Size = New System.Drawing.Size(109, 17)
        Me.rdoMultiRptType.TabIndex = 19
        Me.rdoMultiRptType.Text = "Multiple Exercises"
        Me.rdoMultiRptType.UseVisualStyleBackColor = True
        '
        'rdoSingleRptType
        '
        Me.rdoSingleRptType.AutoSize = True
        Me.rdoSingleRptType.Checked = True
        Me.rdoSingleRptType.Location = New System.Drawing.Point(6, 18)
        Me.rdoSingleRptType.Name = "rdoSingleRptType"
        Me.rdoSingleRptType.Size = New System.Drawing.Size(97, 17)
        Me.rdoSingleRptType.TabIndex = 18
        Me.rdoSingleRptType.TabStop = True
        Me.rdoSingleRptType.Text = "Single Exercise"
        Me.rdoSingleRptType.UseVisualStyleBackColor = True
        '
        'grpTimePeriod
        '
        Me.grpTimePeriod.Controls.Add(Me.lblDateRangeTo)
        Me.grpTimePeriod.Controls.Add(Me.cbEndMonth)
        Me.grpTimePeriod.Controls.Add(Me.cbBeginMonth)
        Me.grpTimePeriod.Controls.Add(Me.cbCompareMonths)
        Me.grpTimePeriod.Controls.Add(Me.rdoGrandTotal)
        Me.grpTimePeriod.Controls.Add(Me.rdoDateRange)
        Me.grpTimePeriod.Controls.Add(Me.rdoCompareMonths)
        Me.grpTimePeriod.Controls.Add(Me.rdoCurrentYear)
        Me.grpTimePeriod.Controls.Add(Me.rdoCompareYears)
        Me.grpTimePeriod.Controls.Add(Me.rdoAllMonths)
        Me.grpTimePeriod.Location = New System.Drawing.Point(267, 10)
        Me.grpTimePeriod.Name = "grpTimePeriod"
        Me.grpTimePeriod.Size = New System.Drawing.Size(382, 124)
        Me.grpTimePeriod.TabIndex = 28
        Me.grpTimePeriod.TabStop = False
        Me.grpTimePeriod.Text = "Time Selection"
        '
        'lblDateRangeTo
        '
        Me.lblDateRangeTo.AutoSize = True
        Me.lblDateRangeTo.Location = New System.Drawing.Point(233, 66)
        Me.lblDateRangeTo.Name = "lblDateRangeTo"
        Me.lblDateRangeTo.Size = New System.Drawing.Size(16, 13)
        Me.lblDateRangeTo.TabIndex = 14
        Me.lblDateRangeTo.Text = "to"
        '
        'cbEndMonth
        '
        Me.cbEndMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEndMonth.FormattingEnabled = True
        Me.cbEndMonth.Location = New System.Drawing.Point(255, 60)
        Me.cbEndMonth.Name = "cbEndMonth"
        Me.cbEndMonth.Size = New System.Drawing.Size(121, 21)
        Me.cbEndMonth.TabIndex = 13
        '
        'cbBeginMonth
        '
        Me.cbBeginMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBeginMonth.FormattingEnabled = True
        Me.cbBeginMonth.Location = New System.Drawing.Point(106, 60)
        Me.cbBeginMonth.Name = "cbBeginMonth"
        Me.cbBeginMonth.Size = New System.Drawing.Size(121, 21)
        Me.cbBeginMonth.TabIndex = 12
        '
        'cbCompareMonths
        '
        Me.cbCompareMonths.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCompareMonths.FormattingEnabled = True
        Me.cbCompareMonths.Location = New System.Drawing.Point(255, 37)
        Me.cbCompareMonths.Name = "cbCompareMonths"
        Me.cbCompareMonths.Size = New System.Drawing.Size(121, 21)
        Me.cbCompareMonths.TabIndex = 11
        '
        'rdoGrandTotal
        '
        Me.rdoGrandTotal.AutoSize = True
        Me.rdoGrandTotal.Location = New System.Drawing.Point(9, 87)
        Me.rdoGrandTotal.Name = "rdoGrandTotal"
        Me.rdoGrandTotal.Size = New System.Drawing.Size(81, 17)
        Me.rdoGrandTotal.TabIndex = 8
        Me.rdoGrandTotal.Text = "Grand Total"
        Me.rdoGrandTotal.UseVisualStyleBackColor = True
        '
        'rdoDateRange
        '
        Me.rdoDateRange.AutoSize = True
        Me.rdoDateRange.Location = New System.Drawing.Point(9, 64)
        Me.rdoDateRange.Name = "rdoDateRange"
        Me.rdoDateRange.Size = New System.Drawing.Size(83, 17)
        Me.rdoDateRange.TabIndex = 7
        Me.rdoDateRange.Text = "Date Range"
        Me.rdoDateRange.UseVisualStyleBackColor = True
        '
        'rdoCompareMonths
        '
        Me.rdoCompareMonths.AutoSize = True
        Me.rdoCompareMonths.Location = New System.Drawing.Point(106, 41)
        Me.rdoCompareMonths.Name = "rdoCompareMonths"
        Me.rdoCompareMonths.Size = New System.Drawing.Size(105, 17)
        Me.rdoCompareMonths.TabIndex = 6
        Me.rdoCompareMonths.Text = "Compare Months"
        Me.rdoCompareMonths.UseVisualStyleBackColor = True
        '
        'rdoCurrentYear
        '
        Me.rdoCurrentYear.AutoSize = True
        Me.rdoCurrentYear.Checked = True
        Me.rdoCurrentYear.Location = New System.Drawing.Point(9, 41)
        Me.rdoCurrentYear.Name = "rdoCurrentYear"
        Me.rdoCurrentYear.Size = New System.Drawing.Size(84, 17)
        Me.rdoCurrentYear.TabIndex = 5
        Me.rdoCurrentYear.TabStop = True
        Me.rdoCurrentYear.Text = "Current Year"
        Me.rdoCurrentYear.UseVisualStyleBackColor = True
        '
        'rdoCompareYears
        '
        Me.rdoCompareYears.AutoSize = True
        Me.rdoCompareYears.Location = New System.Drawing.Point(106, 18)
        Me.rdoCompareYears.Name = "rdoCompareYears"
        Me.rdoCompareYears.Size = New System.Drawing.Size(97, 17)
        Me.rdoCompareYears.TabIndex = 4
        Me.rdoCompareYears.Text = "Compare Years"
        Me.rdoCompareYears.UseVisualStyleBackColor = True
        '
        'rdoAllMonths
        '
        Me.rdoAllMonths.AutoSize = True
        Me.rdoAllMonths.Location = New System.Drawing.Point(9, 18)
        Me.rdoAllMonths.Name = "rdoAllMonths"
        Me.rdoAllMonths.Size = New System.Drawing.Size(74, 17)
        Me.rdoAllMonths.TabIndex = 3
        Me.rdoAllMonths.Text = "All Months"
        Me.rdoAllMonths.UseVisualStyleBackColor = True
        '
        'lstExerciseType
        '
        Me.lstExerciseType.CheckOnClick = True
        Me.lstExerciseType.FormattingEnabled = True
        Me.lstExerciseType.Location = New System.Drawing.Point(5, 140)
        Me.lstExerciseType.Name = "lstExerciseType"
        Me.lstExerciseType.Size = New System.Drawing.Size(120, 79)
        Me.lstExerciseType.TabIndex = 27
        '
        'cmdCreateRpt
        '
        Me.cmdCreateRpt.Location = New System.Drawing.Point(655, 107)
        Me.cmdCreateRpt.Name = "cmdCreateRpt"
        Me.cmdCreateRpt.Size = New System.Drawing.Size(84, 27)
        Me.cmdCreateRpt.TabIndex = 26
        Me.cmdCreateRpt.Text = "Create Chart"
        Me.cmdCreateRpt.UseVisualStyleBackColor = True
        '
        'cbExerciseType
        '
        Me.cbExerciseType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbExerciseType.FormattingEnabled = True
        Me.cbExerciseType.Location = New System.Drawing.Point(11, 60)
        Me.cbExerciseType.Name = "cbExerciseType"
        Me.cbExerciseType.Size = New System.Drawing.Size(121, 21)
        Me.cbExerciseType.TabIndex = 25
        '
        'cmdShowData
        '
        Me.cmdShowData.Location = New System.Drawing.Point(655, 18)
        Me.cmdShowData.Name = "cmdShowData"
        Me.cmdShowData.Size = New System.Drawing.Size(84, 27)
        Me.cmdShowData.TabIndex = 34
        Me.cmdShowData.Text = "Show Data"
        Me.cmdShowData.UseVisualStyleBackColor = True
        '
        'chkShowLblVals
        '
        Me.chkShowLblVals.AutoSize = True
        Me.chkShowLblVals.Checked = True
        Me.chkShowLblVals.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowLblVals.Location = New System.Drawing.Point(145, 63)
        Me.chkShowLblVals.Name = "chkShowLblVals"
        Me.chkShowLblVals.Size = New System.Drawing.Size(117, 17)
        Me.chkShowLblVals.TabIndex = 35
        Me.chkShowLblVals.Text = "Show Label Values"
        Me.chkShowLblVals.UseVisualStyleBackColor = True
        '
        'chkStackBars
        '
        Me.chkStackBars.AutoSize = True
        Me.chkStackBars.Checked = True
        Me.chkStackBars.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStackBars.Location = New System.Drawing.Point(145, 140)
        Me.chkStackBars.Name = "chkStackBars"
        Me.chkStackBars.Size = New System.Drawing.Size(66, 17)
        Me.chkStackBars.TabIndex = 36
        Me.chkStackBars.Text = "Stacked"
        Me.chkStackBars.UseVisualStyleBackColor = True
        Me.chkStackBars.Visible = False
        '
        'frmZedGraphRpt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(755, 673)
        Me.Controls.Add(Me.chkStackBars)
        Me.Controls.Add(Me.chkShowLblVals)
        Me.Controls.Add(Me.cmdShowData)
        Me.Controls.Add(Me.grpGraphSelection)
        Me.Controls.Add(Me.grpRptType)
        Me.Controls.Add(Me.grpTimePeriod)
        Me.Controls.Add(Me.lstExerciseType)
        Me.Controls.Add(Me.cmdCreateRpt)
        Me.Controls.Add(Me.cbExerciseType)
        Me.Controls.Add(Me.zedRpt)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmZedGraphRpt"
        Me.Text = "Graph Report"
        Me.grpGraphSelection.ResumeLayout(False)
        Me.grpGraphSelection.PerformLayout()
        Me.grpRptType.ResumeLayout(False)
        Me.grpRptType.PerformLayout()
        Me.grpTimePeriod.ResumeLayout(False)
        Me.grpTimePeriod.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents zedRpt As ZedGraph.ZedGraphControl
    Friend WithEvents grpGraphSelection As System.Windows.Forms.GroupBox
    Friend WithEvents rdoAvgDistPace As System.Windows.Forms.RadioButton
    Friend WithEvents rdoGraphTime As System.Windows.Forms.RadioButton
    Friend WithEvents rdoGraphDist As System.Windows.Forms.RadioButton
    Friend WithEvents grpRptType As System.Windows.Forms.GroupBox
    Friend WithEvents rdoMultiRptType As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSingleRptType As System.Windows.Forms.RadioButton
    Friend WithEvents grpTimePeriod As System.Windows.Forms.GroupBox
    Friend WithEvents lblDateRangeTo As System.Windows.Forms.Label
    Friend WithEvents cbEndMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cbBeginMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cbCompareMonths As System.Windows.Forms.ComboBox
    Friend WithEvents rdoGrandTotal As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDateRange As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCompareMonths As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCurrentYear As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCompareYears As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAllMonths As System.Windows.Forms.RadioButton
    Friend WithEvents lstExerciseType As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdCreateRpt As System.Windows.Forms.Button
    Friend WithEvents cbExerciseType As System.Windows.Forms.ComboBox
    Friend WithEvents cmdShowData As System.Windows.Forms.Button
    Friend WithEvents chkShowLblVals As System.Windows.Forms.CheckBox
    Friend WithEvents chkStackBars As System.Windows.Forms.CheckBox
End Class
