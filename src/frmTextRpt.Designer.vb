<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTextRpt
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTextRpt))
        Me.dgvRpt = New System.Windows.Forms.DataGridView
        Me.cmdCreateRpt = New System.Windows.Forms.Button
        Me.rdoFullRpt = New System.Windows.Forms.RadioButton
        Me.rdoSummaryRpt = New System.Windows.Forms.RadioButton
        Me.rdoWeeklyRpt = New System.Windows.Forms.RadioButton
        Me.lblTotals = New System.Windows.Forms.Label
        Me.cbExerciseType = New System.Windows.Forms.ComboBox
        Me.lblRptExercise = New System.Windows.Forms.Label
        Me.cmdRptCriteria = New System.Windows.Forms.Button
        Me.grpDateSelection = New System.Windows.Forms.GroupBox
        Me.grpDateRange = New System.Windows.Forms.GroupBox
        Me.txtFallback = New System.Windows.Forms.NumericUpDown
        Me.rdoFallbackYears = New System.Windows.Forms.RadioButton
        Me.rdoFallbackMonths = New System.Windows.Forms.RadioButton
        Me.rdoFallbackDays = New System.Windows.Forms.RadioButton
        Me.dtPickEnd = New System.Windows.Forms.DateTimePicker
        Me.lblEndDate = New System.Windows.Forms.Label
        Me.lblFallback = New System.Windows.Forms.Label
        Me.dtPickBegin = New System.Windows.Forms.DateTimePicker
        Me.lblBeginDate = New System.Windows.Forms.Label
        Me.chkUseFallback = New System.Windows.Forms.CheckBox
        Me.rdoDateRange = New System.Windows.Forms.RadioButton
        Me.rdoCurrentYear = New System.Windows.Forms.RadioButton
        Me.rdoCurrentMonth = New System.Windows.Forms.RadioButton
        Me.rdoNoDateSel = New System.Windows.Forms.RadioButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.rdoRaceRpt = New System.Windows.Forms.RadioButton
        Me.cmdClearCriteria = New System.Windows.Forms.Button
        Me.lblExtraCriteria = New System.Windows.Forms.Label
        Me.grpExtraCriteria = New System.Windows.Forms.GroupBox
        Me.myToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.RptTypeGroupBox = New System.Windows.Forms.GroupBox
        CType(Me.dgvRpt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDateSelection.SuspendLayout()
        Me.grpDateRange.SuspendLayout()
        CType(Me.txtFallback, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.grpExtraCriteria.SuspendLayout()
        Me.RptTypeGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvRpt
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvRpt.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvRpt.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvRpt.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvRpt.Location = New System.Drawing.Point(3, 6)
        Me.dgvRpt.Name = "dgvRpt"
        Me.dgvRpt.ReadOnly = True
        Me.dgvRpt.Size = New System.Drawing.Size(860, 353)
        Me.dgvRpt.TabIndex = 0
        '
        'cmdCreateRpt
        '
        Me.cmdCreateRpt.Location = New System.Drawing.Point(754, 128)
        Me.cmdCreateRpt.Name = "cmdCreateRpt"
        Me.cmdCreateRpt.Size = New System.Drawing.Size(115, 36)
        Me.cmdCreateRpt.TabIndex = 1
        Me.cmdCreateRpt.Text = "Create Report"
        Me.cmdCreateRpt.UseVisualStyleBackColor = True
        '
        'rdoFullRpt
        '
        Me.rdoFullRpt.AutoSize = True
        Me.rdoFullRpt.Checked = True
        Me.rdoFullRpt.Location = New System.Drawing.Point(10, 16)
        Me.rdoFullRpt.Name = "rdoFullRpt"
        Me.rdoFullRpt.Size = New System.Drawing.Size(76, 17)
        Me.rdoFullRpt.TabIndex = 3
        Me.rdoFullRpt.TabStop = True
        Me.rdoFullRpt.Text = "Full Report"
        Me.rdoFullRpt.UseVisualStyleBackColor = True
        '
        'rdoSummaryRpt
        '
        Me.rdoSummaryRpt.AutoSize = True
        Me.rdoSummaryRpt.Location = New System.Drawing.Point(10, 40)
        Me.rdoSummaryRpt.Name = "rdoSummaryRpt"
        Me.rdoSummaryRpt.Size = New System.Drawing.Size(97, 17)
        Me.rdoSummaryRpt.TabIndex = 4
        Me.rdoSummaryRpt.Text = "Monthly Report"
        Me.rdoSummaryRpt.UseVisualStyleBackColor = True
        '
        'rdoWeeklyRpt
        '
        Me.rdoWeeklyRpt.AutoSize = True
        Me.rdoWeeklyRpt.Location = New System.Drawing.Point(10, 64)
        Me.rdoWeeklyRpt.Name = "rdoWeeklyRpt"
        Me.rdoWeeklyRpt.Size = New System.Drawing.Size(96, 17)
        Me.rdoWeeklyRpt.TabIndex = 5
        Me.rdoWeeklyRpt.Text = "Weekly Report"
        Me.rdoWeeklyRpt.UseVisualStyleBackColor = True
        '
        'lblTotals
        '
        Me.lblTotals.AutoSize = True
        Me.lblTotals.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotals.Location = New System.Drawing.Point(9, 555)
        Me.lblTotals.Name = "lblTotals"
        Me.lblTotals.Size = New System.Drawing.Size(136, 17)
        Me.lblTotals.TabIndex = 6
        Me.lblTotals.Text = "Report Totals ->"
        '
        'cbExerciseType
        '
        Me.cbExerciseType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbExerciseType.FormattingEnabled = True
        Me.cbExerciseType.Location = New System.Drawing.Point(15, 27)
        Me.cbExerciseType.Name = "cbExerciseType"
        Me.cbExerciseType.Size = New System.Drawing.Size(130, 21)
        Me.cbExerciseType.TabIndex = 9
        '
        'lblRptExercise
        '
        Me.lblRptExercise.AutoSize = True
        Me.lblRptExercise.Location = New System.Drawing.Point(12, 11)
        Me.lblRptExercise.Name = "lblRptExercise"
        Me.lblRptExercise.Size = New System.Drawing.Size(85, 13)
        Me.lblRptExercise.TabIndex = 10
        Me.lblRptExercise.Text = "Report Exercise:"
        '
        'cmdRptCriteria
        '
        Me.cmdRptCriteria.Location = New System.Drawing.Point(6, 24)
        Me.cmdRptCriteria.Name = "cmdRptCriteria"
        Me.cmdRptCriteria.Size = New System.Drawing.Size(115, 23)
        Me.cmdRptCriteria.TabIndex = 11
        Me.cmdRptCriteria.Text = "Set Report Criteria"
        Me.cmdRptCriteria.UseVisualStyleBackColor = True
        '
        'grpDateSelection
        '
        Me.grpDateSelection.Controls.Add(Me.grpDateRange)
        Me.grpDateSelection.Controls.Add(Me.rdoDateRange)
        Me.grpDateSelection.Controls.Add(Me.rdoCurrentYear)
        Me.grpDateSelection.Controls.Add(Me.rdoCurrentMonth)
        Me.grpDateSelection.Controls.Add(Me.rdoNoDateSel)
        Me.grpDateSelection.Location = New System.Drawing.Point(165, 11)
        Me.grpDateSelection.Name = "grpDateSelection"
        Me.grpDateSelection.Size = New System.Drawing.Size(408, 153)
        Me.grpDateSelection.TabIndex = 12
        Me.grpDateSelection.TabStop = False
        Me.grpDateSelection.Text = "Date Selection"
        '
        'grpDateRange
        '
        Me.grpDateRange.Controls.Add(Me.txtFallback)
        Me.grpDateRange.Controls.Add(Me.rdoFallbackYears)
        Me.grpDateRange.Controls.Add(Me.rdoFallbackMonths)
        Me.grpDateRange.Controls.Add(Me.rdoFallbackDays)
        Me.grpDateRange.Controls.Add(Me.dtPickEnd)
        Me.grpDateRange.Controls.Add(Me.lblEndDate)
        Me.grpDateRange.Controls.Add(Me.lblFallback)
        Me.grpDateRange.Controls.Add(Me.dtPickBegin)
        Me.grpDateRange.Controls.Add(Me.lblBeginDate)
        Me.grpDateRange.Controls.Add(Me.chkUseFallback)
        Me.grpDateRange.Location = New System.Drawing.Point(6, 42)
        Me.grpDateRange.Name = "grpDateRange"
        Me.grpDateRange.Size = New System.Drawing.Size(367, 100)
        Me.grpDateRange.TabIndex = 4
        Me.grpDateRange.TabStop = False
        Me.grpDateRange.Text = "Date Range"
        '
        'txtFallback
        '
        Me.txtFallback.Location = New System.Drawing.Point(61, 43)
        Me.txtFallback.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtFallback.Name = "txtFallback"
        Me.txtFallback.Size = New System.Drawing.Size(84, 20)
        Me.txtFallback.TabIndex = 10
        Me.txtFallback.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'rdoFallbackYears
        '
        Me.rdoFallbackYears.AutoSize = True
        Me.rdoFallbackYears.Location = New System.Drawing.Point(130, 69)
        Me.rdoFallbackYears.Name = "rdoFallbackYears"
        Me.rdoFallbackYears.Size = New System.Drawing.Size(52, 17)
        Me.rdoFallbackYears.TabIndex = 9
        Me.rdoFallbackYears.Text = "Years"
        Me.rdoFallbackYears.UseVisualStyleBackColor = True
        '
        'rdoFallbackMonths
        '
        Me.rdoFallbackMonths.AutoSize = True
        Me.rdoFallbackMonths.Location = New System.Drawing.Point(64, 69)
        Me.rdoFallbackMonths.Name = "rdoFallbackMonths"
        Me.rdoFallbackMonths.Size = New System.Drawing.Size(60, 17)
        Me.rdoFallbackMonths.TabIndex = 8
        Me.rdoFallbackMonths.Text = "Months"
        Me.rdoFallbackMonths.UseVisualStyleBackColor = True
        '
        'rdoFallbackDays
        '
        Me.rdoFallbackDays.AutoSize = True
        Me.rdoFallbackDays.Checked = True
        Me.rdoFallbackDays.Location = New System.Drawing.Point(9, 69)
        Me.rdoFallbackDays.Name = "rdoFallbackDays"
        Me.rdoFallbackDays.Size = New System.Drawing.Size(49, 17)
        Me.rdoFallbackDays.TabIndex = 7
        Me.rdoFallbackDays.TabStop = True
        Me.rdoFallbackDays.Text = "Days"
        Me.rdoFallbackDays.UseVisualStyleBackColor = True
        '
        'dtPickEnd
        '
        Me.dtPickEnd.CustomFormat = "dd-MMM-yyyy"
        Me.dtPickEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtPickEnd.Location = New System.Drawing.Point(250, 43)
        Me.dtPickEnd.Name = "dtPickEnd"
        Me.dtPickEnd.Size = New System.Drawing.Size(92, 20)
        Me.dtPickEnd.TabIndex = 6
        '
        'lblEndDate
        '
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.Location = New System.Drawing.Point(189, 50)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(55, 13)
        Me.lblEndDate.TabIndex = 5
        Me.lblEndDate.Text = "End Date:"
        '
        'lblFallback
        '
        Me.lblFallback.AutoSize = True
        Me.lblFallback.Location = New System.Drawing.Point(6, 50)
        Me.lblFallback.Name = "lblFallback"
        Me.lblFallback.Size = New System.Drawing.Size(50, 13)
        Me.lblFallback.TabIndex = 3
        Me.lblFallback.Text = "Fallback:"
        '
        'dtPickBegin
        '
        Me.dtPickBegin.CustomFormat = "dd-MMM-yyyy"
        Me.dtPickBegin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtPickBegin.Location = New System.Drawing.Point(188, 17)
        Me.dtPickBegin.Name = "dtPickBegin"
        Me.dtPickBegin.Size = New System.Drawing.Size(92, 20)
        Me.dtPickBegin.TabIndex = 2
        '
        'lblBeginDate
        '
        Me.lblBeginDate.AutoSize = True
        Me.lblBeginDate.Location = New System.Drawing.Point(119, 21)
        Me.lblBeginDate.Name = "lblBeginDate"
        Me.lblBeginDate.Size = New System.Drawing.Size(63, 13)
        Me.lblBeginDate.TabIndex = 1
        Me.lblBeginDate.Text = "Begin Date:"
        '
        'chkUseFallback
        '
        Me.chkUseFallback.AutoSize = True
        Me.chkUseFallback.Checked = True
        Me.chkUseFallback.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseFallback.Location = New System.Drawing.Point(9, 20)
        Me.chkUseFallback.Name = "chkUseFallback"
        Me.chkUseFallback.Size = New System.Drawing.Size(88, 17)
        Me.chkUseFallback.TabIndex = 0
        Me.chkUseFallback.Text = "Use Fallback"
        Me.chkUseFallback.UseVisualStyleBackColor = True
        '
        'rdoDateRange
        '
        Me.rdoDateRange.AutoSize = True
        Me.rdoDateRange.Location = New System.Drawing.Point(312, 19)
        Me.rdoDateRange.Name = "rdoDateRange"
        Me.rdoDateRange.Size = New System.Drawing.Size(83, 17)
        Me.rdoDateRange.TabIndex = 3
        Me.rdoDateRange.Text = "Date Range"
        Me.rdoDateRange.UseVisualStyleBackColor = True
        '
        'rdoCurrentYear
        '
        Me.rdoCurrentYear.AutoSize = True
        Me.rdoCurrentYear.Location = New System.Drawing.Point(124, 19)
        Me.rdoCurrentYear.Name = "rdoCurrentYear"
        Me.rdoCurrentYear.Size = New System.Drawing.Size(84, 17)
        Me.rdoCurrentYear.TabIndex = 2
        Me.rdoCurrentYear.Text = "Current Year"
        Me.rdoCurrentYear.UseVisualStyleBackColor = True
        '
        'rdoCurrentMonth
        '
        Me.rdoCurrentMonth.AutoSize = True
        Me.rdoCurrentMonth.Checked = True
        Me.rdoCurrentMonth.Location = New System.Drawing.Point(214, 19)
        Me.rdoCurrentMonth.Name = "rdoCurrentMonth"
        Me.rdoCurrentMonth.Size = New System.Drawing.Size(92, 17)
        Me.rdoCurrentMonth.TabIndex = 1
        Me.rdoCurrentMonth.TabStop = True
        Me.rdoCurrentMonth.Text = "Current Month"
        Me.rdoCurrentMonth.UseVisualStyleBackColor = True
        '
        'rdoNoDateSel
        '
        Me.rdoNoDateSel.AutoSize = True
        Me.rdoNoDateSel.Location = New System.Drawing.Point(6, 19)
        Me.rdoNoDateSel.Name = "rdoNoDateSel"
        Me.rdoNoDateSel.Size = New System.Drawing.Size(112, 17)
        Me.rdoNoDateSel.TabIndex = 0
        Me.rdoNoDateSel.Text = "No Date Selection"
        Me.rdoNoDateSel.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dgvRpt)
        Me.Panel1.Location = New System.Drawing.Point(12, 183)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(857, 367)
        Me.Panel1.TabIndex = 13
        '
        'rdoRaceRpt
        '
        Me.rdoRaceRpt.AutoSize = True
        Me.rdoRaceRpt.Location = New System.Drawing.Point(10, 88)
        Me.rdoRaceRpt.Name = "rdoRaceRpt"
        Me.rdoRaceRpt.Size = New System.Drawing.Size(115, 17)
        Me.rdoRaceRpt.TabIndex = 15
        Me.rdoRaceRpt.TabStop = True
        Me.rdoRaceRpt.Text = "Competition Report"
        Me.rdoRaceRpt.UseVisualStyleBackColor = True
        '
        'cmdClearCriteria
        '
        Me.cmdClearCriteria.Location = New System.Drawing.Point(6, 53)
        Me.cmdClearCriteria.Name = "cmdClearCriteria"
        Me.cmdClearCriteria.Size = New System.Drawing.Size(115, 23)
        Me.cmdClearCriteria.TabIndex = 16
        Me.cmdClearCriteria.Text = "Clear Report Criteria"
        Me.cmdClearCriteria.UseVisualStyleBackColor = True
        '
        'lblExtraCriteria
        '
        Me.lblExtraCriteria.AutoSize = True
        Me.lblExtraCriteria.Location = New System.Drawing.Point(6, 82)
        Me.lblExtraCriteria.Name = "lblExtraCriteria"
        Me.lblExtraCriteria.Size = New System.Drawing.Size(87, 13)
        Me.lblExtraCriteria.TabIndex = 17
        Me.lblExtraCriteria.Text = "Selected Criteria:"
        '
        'grpExtraCriteria
        '
        Me.grpExtraCriteria.Controls.Add(Me.lblExtraCriteria)
        Me.grpExtraCriteria.Controls.Add(Me.cmdClearCriteria)
        Me.grpExtraCriteria.Controls.Add(Me.cmdRptCriteria)
        Me.grpExtraCriteria.Location = New System.Drawing.Point(589, 11)
        Me.grpExtraCriteria.Name = "grpExtraCriteria"
        Me.grpExtraCriteria.Size = New System.Drawing.Size(148, 153)
        Me.grpExtraCriteria.TabIndex = 18
        Me.grpExtraCriteria.TabStop = False
        Me.grpExtraCriteria.Text = "Additional Criteria"
        '
        'RptTypeGroupBox
        '
        Me.RptTypeGroupBox.Controls.Add(Me.rdoRaceRpt)
        Me.RptTypeGroupBox.Controls.Add(Me.rdoWeeklyRpt)
        Me.RptTypeGroupBox.Controls.Add(Me.rdoSummaryRpt)
        Me.RptTypeGroupBox.Controls.Add(Me.rdoFullRpt)
        Me.RptTypeGroupBox.Location = New System.Drawing.Point(15, 54)
        Me.RptTypeGroupBox.Name = "RptTypeGroupBox"
        Me.RptTypeGroupBox.Size = New System.Drawing.Size(130, 110)
        Me.RptTypeGroupBox.TabIndex = 19
        Me.RptTypeGroupBox.TabStop = False
        Me.RptTypeGroupBox.Text = "Report Type"
        '
        'frmTextRpt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(881, 696)
        Me.Controls.Add(Me.RptTypeGroupBox)
        Me.Controls.Add(Me.grpExtraCriteria)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmdCreateRpt)
        Me.Controls.Add(Me.grpDateSelection)
        Me.Controls.Add(Me.lblRptExercise)
        Me.Controls.Add(Me.cbExerciseType)
        Me.Controls.Add(Me.lblTotals)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTextRpt"
        Me.Text = "Exercise Report"
        CType(Me.dgvRpt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDateSelection.ResumeLayout(False)
        Me.grpDateSelection.PerformLayout()
        Me.grpDateRange.ResumeLayout(False)
        Me.grpDateRange.PerformLayout()
        CType(Me.txtFallback, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.grpExtraCriteria.ResumeLayout(False)
        Me.grpExtraCriteria.PerformLayout()
        Me.RptTypeGroupBox.ResumeLayout(False)
        Me.RptTypeGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvRpt As System.Windows.Forms.DataGridView
    Friend WithEvents cmdCreateRpt As System.Windows.Forms.Button
    Friend WithEvents rdoFullRpt As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSummaryRpt As System.Windows.Forms.RadioButton
    Friend WithEvents rdoWeeklyRpt As System.Windows.Forms.RadioButton
    Friend WithEvents lblTotals As System.Windows.Forms.Label
    Friend WithEvents cbExerciseType As System.Windows.Forms.ComboBox
    Friend WithEvents lblRptExercise As System.Windows.Forms.Label
    Friend WithEvents cmdRptCriteria As System.Windows.Forms.Button
    Friend WithEvents grpDateSelection As System.Windows.Forms.GroupBox
    Friend WithEvents rdoDateRange As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCurrentYear As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCurrentMonth As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNoDateSel As System.Windows.Forms.RadioButton
    Friend WithEvents grpDateRange As System.Windows.Forms.GroupBox
    Friend WithEvents chkUseFallback As System.Windows.Forms.CheckBox
    Friend WithEvents lblBeginDate As System.Windows.Forms.Label
    Friend WithEvents dtPickBegin As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblFallback As System.Windows.Forms.Label
    Friend WithEvents dtPickEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents rdoFallbackYears As System.Windows.Forms.RadioButton
    Friend WithEvents rdoFallbackMonths As System.Windows.Forms.RadioButton
    Friend WithEvents rdoFallbackDays As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rdoRaceRpt As System.Windows.Forms.RadioButton
    Friend WithEvents cmdClearCriteria As System.Windows.Forms.Button
    Friend WithEvents lblExtraCriteria As System.Windows.Forms.Label
    Friend WithEvents grpExtraCriteria As System.Windows.Forms.GroupBox
    Friend WithEvents txtFallback As System.Windows.Forms.NumericUpDown
    Friend WithEvents myToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents RptTypeGroupBox As System.Windows.Forms.GroupBox
End Class
