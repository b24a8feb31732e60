<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWeightRpt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWeightRpt))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dgvWeight = New System.Windows.Forms.DataGridView()
        Me.rdoBar = New System.Windows.Forms.RadioButton()
        Me.grpChartType = New System.Windows.Forms.GroupBox()
        Me.rdoLine = New System.Windows.Forms.RadioButton()
        Me.rdoShowAll = New System.Windows.Forms.RadioButton()
        Me.rdoShowLast = New System.Windows.Forms.RadioButton()
        Me.cmdCreateRpt = New System.Windows.Forms.Button()
        Me.txtMonths = New System.Windows.Forms.NumericUpDown()
        Me.lblMonths = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.zedChrtWeight = New ZedGraph.ZedGraphControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpChartType.SuspendLayout()
        CType(Me.txtMonths, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dgvWeight)
        Me.Panel1.Location = New System.Drawing.Point(12, 375)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(263, 147)
        Me.Panel1.TabIndex = 1
        '
        'dgvWeight
        '
        Me.dgvWeight.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvWeight.Location = New System.Drawing.Point(19, 17)
        Me.dgvWeight.Name = "dgvWeight"
        Me.dgvWeight.Size = New System.Drawing.Size(227, 109)
        Me.dgvWeight.TabIndex = 0
        '
        'rdoBar
        '
        Me.rdoBar.AutoSize = True
        Me.rdoBar.Checked = True
        Me.rdoBar.Location = New System.Drawing.Point(6, 19)
        Me.rdoBar.Name = "rdoBar"
        Me.rdoBar.Size = New System.Drawing.Size(41, 17)
        Me.rdoBar.TabIndex = 3
        Me.rdoBar.TabStop = True
        Me.rdoBar.Text = "Bar"
        Me.rdoBar.UseVisualStyleBackColor = True
        '
        'grpChartType
        '
        Me.grpChartType.Controls.Add(Me.rdoLine)
        Me.grpChartType.Controls.Add(Me.rdoBar)
        Me.grpChartType.Location = New System.Drawing.Point(216, 1)
        Me.grpChartType.Name = "grpChartType"
        Me.grpChartType.Size = New System.Drawing.Size(93, 74)
        Me.grpChartType.TabIndex = 4
        Me.grpChartType.TabStop = False
        Me.grpChartType.Text = "Chart Type"
        '
        'rdoLine
        '
        Me.rdoLine.AutoSize = True
        Me.rdoLine.Location = New System.Drawing.Point(7, 43)
        Me.rdoLine.Name = "rdoLine"
        Me.rdoLine.Size = New System.Drawing.Size(45, 17)
        Me.rdoLine.TabIndex = 4
        Me.rdoLine.Text = "Line"
        Me.rdoLine.UseVisualStyleBackColor = True
        '
        'rdoShowAll
        '
        Me.rdoShowAll.AutoSize = True
        Me.rdoShowAll.Location = New System.Drawing.Point(10, 44)
        Me.rdoShowAll.Name = "rdoShowAll"
        Me.rdoShowAll.Size = New System.Drawing.Size(66, 17)
        Me.rdoShowAll.TabIndex = 5
        Me.rdoShowAll.Text = "Show All"
        Me.rdoShowAll.UseVisualStyleBackColor = True
        '
        'rdoShowLast
        '
        Me.rdoShowLast.AutoSize = True
        Me.rdoShowLast.Checked = True
        Me.rdoShowLast.Location = New System.Drawing.Point(10, 21)
        Me.rdoShowLast.Name = "rdoShowLast"
        Me.rdoShowLast.Size = New System.Drawing.Size(75, 17)
        Me.rdoShowLast.TabIndex = 6
        Me.rdoShowLast.TabStop = True
        Me.rdoShowLast.Text = "Show Last"
        Me.rdoShowLast.UseVisualStyleBackColor = True
        '
        'cmdCreateRpt
        '
        Me.cmdCreateRpt.Location = New System.Drawing.Point(7, 77)
        Me.cmdCreateRpt.Name = "cmdCreateRpt"
        Me.cmdCreateRpt.Size = New System.Drawing.Size(89, 23)
        Me.cmdCreateRpt.TabIndex = 8
        Me.cmdCreateRpt.Text = "Create Report"
        Me.cmdCreateRpt.UseVisualStyleBackColor = True
        '
        'txtMonths
        '
        Me.txtMonths.Location = New System.Drawing.Point(91, 18)
        Me.txtMonths.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtMonths.Name = "txtMonths"
        Me.txtMonths.Size = New System.Drawing.Size(41, 20)
        Me.txtMonths.TabIndex = 9
        Me.txtMonths.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'lblMonths
        '
        Me.lblMonths.AutoSize = True
        Me.lblMonths.Location = New System.Drawing.Point(138, 25)
        Me.lblMonths.Name = "lblMonths"
        Me.lblMonths.Size = New System.Drawing.Size(42, 13)
        Me.lblMonths.TabIndex = 10
        Me.lblMonths.Text = "Months"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblMonths)
        Me.GroupBox1.Controls.Add(Me.txtMonths)
        Me.GroupBox1.Controls.Add(Me.rdoShowLast)
        Me.GroupBox1.Controls.Add(Me.rdoShowAll)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(192, 70)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Date Range"
        '
        'zedChrtWeight
        '
        Me.zedChrtWeight.EditButtons = System.Windows.Forms.MouseButtons.Left
        Me.zedChrtWeight.EditModifierKeys = System.Windows.Forms.Keys.Alt
        Me.zedChrtWeight.IsAutoScrollRange = False
        Me.zedChrtWeight.IsEnableHEdit = False
        Me.zedChrtWeight.IsEnableHPan = True
        Me.zedChrtWeight.IsEnableHZoom = True
        Me.zedChrtWeight.IsEnableVEdit = False
        Me.zedChrtWeight.IsEnableVPan = True
        Me.zedChrtWeight.IsEnableVZoom = True
        Me.zedChrtWeight.IsPrintFillPage = True
        Me.zedChrtWeight.IsPrintKeepAspectRatio = True
        Me.zedChrtWeight.IsScrollY2 = False
        Me.zedChrtWeight.IsShowContextMenu = True
        Me.zedChrtWeight.IsShowCopyMessage = True
        Me.zedChrtWeight.IsShowCursorValues = False
        Me.zedChrtWeight.IsShowHScrollBar = False
        Me.zedChrtWeight.IsShowPointValues = False
        Me.zedChrtWeight.IsShowVScrollBar = False
        Me.zedChrtWeight.IsSynchronizeXAxes = False
        Me.zedChrtWeight.IsSynchronizeYAxes = False
        Me.zedChrtWeight.IsZoomOnMouseCenter = False
        Me.zedChrtWeight.LinkButtons = System.Windows.Forms.MouseButtons.Left
        Me.zedChrtWeight.LinkModifierKeys = System.Windows.Forms.Keys.Alt
        Me.zedChrtWeight.Location = New System.Drawing.Point(12, 12)
        Me.zedChrtWeight.Name = "zedChrtWeight"
        Me.zedChrtWeight.PanButtons = System.Windows.Forms.MouseButtons.Left
        Me.zedChrtWeight.PanButtons2 = System.Windows.Forms.MouseButtons.Middle
        Me.zedChrtWeight.PanModifierKeys = System.Windows.Forms.Keys.Shift
        Me.zedChrtWeight.PanModifierKeys2 = System.Windows.Forms.Keys.None
        Me.zedChrtWeight.PointDateFormat = "g"
        Me.zedChrtWeight.PointValueFormat = "G"
        Me.zedChrtWeight.ScrollMaxX = 0
        Me.zedChrtWeight.ScrollMaxY = 0
        Me.zedChrtWeight.ScrollMaxY2 = 0
        Me.zedChrtWeight.ScrollMinX = 0
        Me.zedChrtWeight.ScrollMinY = 0
        Me.zedChrtWeight.ScrollMinY2 = 0
        Me.zedChrtWeight.Size = New System.Drawing.Size(583, 356)
        Me.zedChrtWeight.TabIndex = 12
        Me.zedChrtWeight.ZoomButtons = System.Windows.Forms.MouseButtons.Left
        Me.zedChrtWeight.ZoomButtons2 = System.Windows.Forms.MouseButtons.None
        Me.zedChrtWeight.ZoomModifierKeys = System.Windows.Forms.Keys.None
        Me.zedChrtWeight.ZoomModifierKeys2 = System.Windows.Forms.Keys.None
        Me.zedChrtWeight.ZoomStepFraction = 0.1R
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.cmdCreateRpt)
        Me.Panel2.Controls.Add(Me.grpChartType)
        Me.Panel2.Location = New System.Drawing.Point(286, 374)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(317, 149)
        Me.Panel2.TabIndex = 13
        '
        'frmWeightRpt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(607, 534)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.zedChrtWeight)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmWeightRpt"
        Me.Text = "frmWeightRpt"
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgvWeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpChartType.ResumeLayout(False)
        Me.grpChartType.PerformLayout()
        CType(Me.txtMonths, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dgvWeight As System.Windows.Forms.DataGridView
    Friend WithEvents rdoBar As System.Windows.Forms.RadioButton
    Friend WithEvents grpChartType As System.Windows.Forms.GroupBox
    Friend WithEvents rdoLine As System.Windows.Forms.RadioButton
    Friend WithEvents rdoShowAll As System.Windows.Forms.RadioButton
    Friend WithEvents rdoShowLast As System.Windows.Forms.RadioButton
    Friend WithEvents cmdCreateRpt As System.Windows.Forms.Button
    Friend WithEvents txtMonths As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMonths As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents zedChrtWeight As ZedGraph.ZedGraphControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
