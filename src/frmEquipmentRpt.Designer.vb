<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEquipmentRpt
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEquipmentRpt))
        Me.lblExerciseType = New System.Windows.Forms.Label
        Me.cbExerciseType = New System.Windows.Forms.ComboBox
        Me.chkShowAll = New System.Windows.Forms.CheckBox
        Me.dgvEquipment = New System.Windows.Forms.DataGridView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkGraphTime = New System.Windows.Forms.CheckBox
        Me.zedChrtEquipment = New ZedGraph.ZedGraphControl
        CType(Me.dgvEquipment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblExerciseType
        '
        Me.lblExerciseType.AutoSize = True
        Me.lblExerciseType.Location = New System.Drawing.Point(12, 20)
        Me.lblExerciseType.Name = "lblExerciseType"
        Me.lblExerciseType.Size = New System.Drawing.Size(50, 13)
        Me.lblExerciseType.TabIndex = 1
        Me.lblExerciseType.Text = "Exercise:"
        '
        'cbExerciseType
        '
        Me.cbExerciseType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbExerciseType.FormattingEnabled = True
        Me.cbExerciseType.Location = New System.Drawing.Point(68, 12)
        Me.cbExerciseType.Name = "cbExerciseType"
        Me.cbExerciseType.Size = New System.Drawing.Size(121, 21)
        Me.cbExerciseType.TabIndex = 2
        '
        'chkShowAll
        '
        Me.chkShowAll.AutoSize = True
        Me.chkShowAll.Location = New System.Drawing.Point(205, 16)
        Me.chkShowAll.Name = "chkShowAll"
        Me.chkShowAll.Size = New System.Drawing.Size(94, 17)
        Me.chkShowAll.TabIndex = 3
        Me.chkShowAll.Text = "Show Inactive"
        Me.chkShowAll.UseVisualStyleBackColor = True
        '
        'dgvEquipment
        '
        Me.dgvEquipment.AllowUserToAddRows = False
        Me.dgvEquipment.AllowUserToDeleteRows = False
        Me.dgvEquipment.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvEquipment.Location = New System.Drawing.Point(13, 20)
        Me.dgvEquipment.Name = "dgvEquipment"
        Me.dgvEquipment.ReadOnly = True
        Me.dgvEquipment.Size = New System.Drawing.Size(678, 138)
        Me.dgvEquipment.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dgvEquipment)
        Me.Panel1.Location = New System.Drawing.Point(15, 403)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(715, 178)
        Me.Panel1.TabIndex = 5
        '
        'chkGraphTime
        '
        Me.chkGraphTime.AutoSize = True
        Me.chkGraphTime.Location = New System.Drawing.Point(316, 16)
        Me.chkGraphTime.Name = "chkGraphTime"
        Me.chkGraphTime.Size = New System.Drawing.Size(81, 17)
        Me.chkGraphTime.TabIndex = 6
        Me.chkGraphTime.Text = "Graph Time"
        Me.chkGraphTime.UseVisualStyleBackColor = True
        '
        'zedChrtEquipment
        '
        Me.zedChrtEquipment.EditButtons = System.Windows.Forms.MouseButtons.Left
        Me.zedChrtEquipment.EditModifierKeys = System.Windows.Forms.Keys.Alt
        Me.zedChrtEquipment.IsAutoScrollRange = False
        Me.zedChrtEquipment.IsEnableHEdit = False
        Me.zedChrtEquipment.IsEnableHPan = True
        Me.zedChrtEquipment.IsEnableHZoom = True
        Me.zedChrtEquipment.IsEnableVEdit = False
        Me.zedChrtEquipment.IsEnableVPan = True
        Me.zedChrtEquipment.IsEnableVZoom = True
        Me.zedChrtEquipment.IsPrintFillPage = True
        Me.zedChrtEquipment.IsPrintKeepAspectRatio = True
        Me.zedChrtEquipment.IsScrollY2 = False
        Me.zedChrtEquipment.IsShowContextMenu = True
        Me.zedChrtEquipment.IsShowCopyMessage = True
        Me.zedChrtEquipment.IsShowCursorValues = False
        Me.zedChrtEquipment.IsShowHScrollBar = False
        Me.zedChrtEquipment.IsShowPointValues = False
        Me.zedChrtEquipment.IsShowVScrollBar = False
        Me.zedChrtEquipment.IsSynchronizeXAxes = False
        Me.zedChrtEquipment.IsSynchronizeYAxes = False
        Me.zedChrtEquipment.IsZoomOnMouseCenter = False
        Me.zedChrtEquipment.LinkButtons = System.Windows.Forms.MouseButtons.Left
        Me.zedChrtEquipment.LinkModifierKeys = System.Windows.Forms.Keys.Alt
        Me.zedChrtEquipment.Location = New System.Drawing.Point(13, 37)
        Me.zedChrtEquipment.Name = "zedChrtEquipment"
        Me.zedChrtEquipment.PanButtons = System.Windows.Forms.MouseButtons.Left
        Me.zedChrtEquipment.PanButtons2 = System.Windows.Forms.MouseButtons.Middle
        Me.zedChrtEquipment.PanModifierKeys = System.Windows.Forms.Keys.Shift
        Me.zedChrtEquipment.PanModifierKeys2 = System.Windows.Forms.Keys.None
        Me.zedChrtEquipment.PointDateFormat = "g"
        Me.zedChrtEquipment.PointValueFormat = "G"
        Me.zedChrtEquipment.ScrollMaxX = 0
        Me.zedChrtEquipment.ScrollMaxY = 0
        Me.zedChrtEquipment.ScrollMaxY2 = 0
        Me.zedChrtEquipment.ScrollMinX = 0
        Me.zedChrtEquipment.ScrollMinY = 0
        Me.zedChrtEquipment.ScrollMinY2 = 0
        Me.zedChrtEquipment.Size = New System.Drawing.Size(791, 349)
        Me.zedChrtEquipment.TabIndex = 7
        Me.zedChrtEquipment.ZoomButtons = System.Windows.Forms.MouseButtons.Left
        Me.zedChrtEquipment.ZoomButtons2 = System.Windows.Forms.MouseButtons.None
        Me.zedChrtEquipment.ZoomModifierKeys = System.Windows.Forms.Keys.None
        Me.zedChrtEquipment.ZoomModifierKeys2 = System.Windows.Forms.Keys.None
        Me.zedChrtEquipment.ZoomStepFraction = 0.1
        '
        'frmEquipmentRpt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(816, 593)
        Me.Controls.Add(Me.zedChrtEquipment)
        Me.Controls.Add(Me.chkGraphTime)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.chkShowAll)
        Me.Controls.Add(Me.cbExerciseType)
        Me.Controls.Add(Me.lblExerciseType)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEquipmentRpt"
        Me.Text = "Equipment Report"
        CType(Me.dgvEquipment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblExerciseType As System.Windows.Forms.Label
    Friend WithEvents cbExerciseType As System.Windows.Forms.ComboBox
    Friend WithEvents chkShowAll As System.Windows.Forms.CheckBox
    Friend WithEvents dgvEquipment As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkGraphTime As System.Windows.Forms.CheckBox
    Friend WithEvents zedChrtEquipment As ZedGraph.ZedGraphControl
End Class
