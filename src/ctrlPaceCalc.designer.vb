<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlPaceCalc
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.PropertiesMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DistanceUnitsMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MilesMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.KilometersMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SpeedUnitsMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PaceMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DistancePerHourMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.txtKilometersPace = New System.Windows.Forms.TextBox
        Me.lblKilometersPace = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdoCalcPace = New System.Windows.Forms.RadioButton
        Me.rdoCalcTime = New System.Windows.Forms.RadioButton
        Me.txtMilesPace = New System.Windows.Forms.TextBox
        Me.txtTime = New System.Windows.Forms.TextBox
        Me.txtKilometers = New System.Windows.Forms.TextBox
        Me.txtMiles = New System.Windows.Forms.TextBox
        Me.lblMilesPace = New System.Windows.Forms.Label
        Me.lblTime = New System.Windows.Forms.Label
        Me.lblKilometers = New System.Windows.Forms.Label
        Me.lblMiles = New System.Windows.Forms.Label
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PropertiesMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(312, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'PropertiesMenuItem
        '
        Me.PropertiesMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DistanceUnitsMenuItem, Me.SpeedUnitsMenuItem})
        Me.PropertiesMenuItem.Name = "PropertiesMenuItem"
        Me.PropertiesMenuItem.Size = New System.Drawing.Size(68, 20)
        Me.PropertiesMenuItem.Text = "Properties"
        '
        'DistanceUnitsMenuItem
        '
        Me.DistanceUnitsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MilesMenuItem, Me.KilometersMenuItem})
        Me.DistanceUnitsMenuItem.Name = "DistanceUnitsMenuItem"
        Me.DistanceUnitsMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.DistanceUnitsMenuItem.Text = "Distance Units"
        '
        'MilesMenuItem
        '
        Me.MilesMenuItem.Checked = True
        Me.MilesMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MilesMenuItem.Name = "MilesMenuItem"
        Me.MilesMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.MilesMenuItem.Text = "Miles"
        '
        'KilometersMenuItem
        '
        Me.KilometersMenuItem.Name = "KilometersMenuItem"
        Me.KilometersMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.KilometersMenuItem.Text = "Kilometers"
        '
        'SpeedUnitsMenuItem
        '
        Me.SpeedUnitsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PaceMenuItem, Me.DistancePerHourMenuItem})
        Me.SpeedUnitsMenuItem.Name = "SpeedUnitsMenuItem"
        Me.SpeedUnitsMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.SpeedUnitsMenuItem.Text = "Speed Units"
        '
        'PaceMenuItem
        '
        Me.PaceMenuItem.Checked = True
        Me.PaceMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PaceMenuItem.Name = "PaceMenuItem"
        Me.PaceMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.PaceMenuItem.Text = "Pace"
        '
        'DistancePerHourMenuItem
        '
        Me.DistancePerHourMenuItem.Name = "DistancePerHourMenuItem"
        Me.DistancePerHourMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.DistancePerHourMenuItem.Text = "Distance / Hour"
        '
        'txtKilometersPace
        '
        Me.txtKilometersPace.Location = New System.Drawing.Point(232, 132)
        Me.txtKilometersPace.Name = "txtKilometersPace"
        Me.txtKilometersPace.Size = New System.Drawing.Size(55, 20)
        Me.txtKilometersPace.TabIndex = 28
        '
        'lblKilometersPace
        '
        Me.lblKilometersPace.AutoSize = True
        Me.lblKilometersPace.Location = New System.Drawing.Point(140, 139)
        Me.lblKilometersPace.Name = "lblKilometersPace"
        Me.lblKilometersPace.Size = New System.Drawing.Size(86, 13)
        Me.lblKilometersPace.TabIndex = 27
        Me.lblKilometersPace.Text = "Kilometers Pace:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdoCalcPace)
        Me.GroupBox1.Controls.Add(Me.rdoCalcTime)
        Me.GroupBox1.Location = New System.Drawing.Point(95, 36)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(125, 45)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Calculate"
        '
        'rdoCalcPace
        '
        Me.rdoCalcPace.AutoSize = True
        Me.rdoCalcPace.Location = New System.Drawing.Point(69, 19)
        Me.rdoCalcPace.Name = "rdoCalcPace"
        Me.rdoCalcPace.Size = New System.Drawing.Size(50, 17)
        Me.rdoCalcPace.TabIndex = 12
        Me.rdoCalcPace.Text = "Pace"
        Me.rdoCalcPace.UseVisualStyleBackColor = True
        '
        'rdoCalcTime
        '
        Me.rdoCalcTime.AutoSize = True
        Me.rdoCalcTime.Checked = True
        Me.rdoCalcTime.Location = New System.Drawing.Point(15, 19)
        Me.rdoCalcTime.Name = "rdoCalcTime"
        Me.rdoCalcTime.Size = New System.Drawing.Size(48, 17)
        Me.rdoCalcTime.TabIndex = 11
        Me.rdoCalcTime.TabStop = True
        Me.rdoCalcTime.Text = "Time"
        Me.rdoCalcTime.UseVisualStyleBackColor = True
        '
        'txtMilesPace
        '
        Me.txtMilesPace.Location = New System.Drawing.Point(73, 132)
        Me.txtMilesPace.Name = "txtMilesPace"
        Me.txtMilesPace.Size = New System.Drawing.Size(55, 20)
        Me.txtMilesPace.TabIndex = 23
        '
        'txtTime
        '
        Me.txtTime.Location = New System.Drawing.Point(155, 168)
        Me.txtTime.Name = "txtTime"
        Me.txtTime.Size = New System.Drawing.Size(55, 20)
        Me.txtTime.TabIndex = 22
        '
        'txtKilometers
        '
        Me.txtKilometers.Location = New System.Drawing.Point(232, 94)
        Me.txtKilometers.Name = "txtKilometers"
        Me.txtKilometers.Size = New System.Drawing.Size(55, 20)
        Me.txtKilometers.TabIndex = 21
        '
        'txtMiles
        '
        Me.txtMiles.Location = New System.Drawing.Point(73, 94)
        Me.txtMiles.Name = "txtMiles"
        Me.txtMiles.Size = New System.Drawing.Size(55, 20)
        Me.txtMiles.TabIndex = 20
        '
        'lblMilesPace
        '
        Me.lblMilesPace.AutoSize = True
        Me.lblMilesPace.Location = New System.Drawing.Point(5, 139)
        Me.lblMilesPace.Name = "lblMilesPace"
        Me.lblMilesPace.Size = New System.Drawing.Size(62, 13)
        Me.lblMilesPace.TabIndex = 19
        Me.lblMilesPace.Text = "Miles Pace:"
        '
        'lblTime
        '
        Me.lblTime.AutoSize = True
        Me.lblTime.Location = New System.Drawing.Point(58, 175)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(86, 13)
        Me.lblTime.TabIndex = 18
        Me.lblTime.Text = "Time (hh:mm:ss):"
        '
        'lblKilometers
        '
        Me.lblKilometers.AutoSize = True
        Me.lblKilometers.Location = New System.Drawing.Point(168, 101)
        Me.lblKilometers.Name = "lblKilometers"
        Me.lblKilometers.Size = New System.Drawing.Size(58, 13)
        Me.lblKilometers.TabIndex = 17
        Me.lblKilometers.Text = "Kilometers:"
        '
        'lblMiles
        '
        Me.lblMiles.AutoSize = True
        Me.lblMiles.Location = New System.Drawing.Point(33, 101)
        Me.lblMiles.Name = "lblMiles"
        Me.lblMiles.Size = New System.Drawing.Size(34, 13)
        Me.lblMiles.TabIndex = 16
        Me.lblMiles.Text = "Miles:"
        '
        'ctrlPaceCalc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtKilometersPace)
        Me.Controls.Add(Me.lblKilometersPace)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtMilesPace)
        Me.Controls.Add(Me.txtTime)
        Me.Controls.Add(Me.txtKilometers)
        Me.Controls.Add(Me.txtMiles)
        Me.Controls.Add(Me.lblMilesPace)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.lblKilometers)
        Me.Controls.Add(Me.lblMiles)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "ctrlPaceCalc"
        Me.Size = New System.Drawing.Size(312, 214)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents PropertiesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceUnitsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MilesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KilometersMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeedUnitsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaceMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistancePerHourMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtKilometersPace As System.Windows.Forms.TextBox
    Friend WithEvents lblKilometersPace As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoCalcPace As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCalcTime As System.Windows.Forms.RadioButton
    Friend WithEvents txtMilesPace As System.Windows.Forms.TextBox
    Friend WithEvents txtTime As System.Windows.Forms.TextBox
    Friend WithEvents txtKilometers As System.Windows.Forms.TextBox
    Friend WithEvents txtMiles As System.Windows.Forms.TextBox
    Friend WithEvents lblMilesPace As System.Windows.Forms.Label
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents lblKilometers As System.Windows.Forms.Label
    Friend WithEvents lblMiles As System.Windows.Forms.Label

End Class
