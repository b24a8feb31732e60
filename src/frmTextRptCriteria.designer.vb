<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTextRptCriteria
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTextRptCriteria))
        Me.lstCourses = New System.Windows.Forms.ListBox
        Me.lblDistance = New System.Windows.Forms.Label
        Me.cbDistanceEquals = New System.Windows.Forms.ComboBox
        Me.lstWorkouts = New System.Windows.Forms.ListBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lblCourses = New System.Windows.Forms.Label
        Me.lblWorkouts = New System.Windows.Forms.Label
        Me.grpDistance = New System.Windows.Forms.GroupBox
        Me.txtDistanceValue = New System.Windows.Forms.NumericUpDown
        Me.grpDistance.SuspendLayout()
        CType(Me.txtDistanceValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstCourses
        '
        Me.lstCourses.FormattingEnabled = True
        Me.lstCourses.Location = New System.Drawing.Point(12, 25)
        Me.lstCourses.Name = "lstCourses"
        Me.lstCourses.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstCourses.Size = New System.Drawing.Size(206, 134)
        Me.lstCourses.TabIndex = 6
        '
        'lblDistance
        '
        Me.lblDistance.AutoSize = True
        Me.lblDistance.Location = New System.Drawing.Point(23, 27)
        Me.lblDistance.Name = "lblDistance"
        Me.lblDistance.Size = New System.Drawing.Size(34, 13)
        Me.lblDistance.TabIndex = 7
        Me.lblDistance.Text = "Miles:"
        Me.lblDistance.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cbDistanceEquals
        '
        Me.cbDistanceEquals.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDistanceEquals.FormattingEnabled = True
        Me.cbDistanceEquals.Items.AddRange(New Object() {"=", ">=", "<="})
        Me.cbDistanceEquals.Location = New System.Drawing.Point(63, 19)
        Me.cbDistanceEquals.Name = "cbDistanceEquals"
        Me.cbDistanceEquals.Size = New System.Drawing.Size(46, 21)
        Me.cbDistanceEquals.TabIndex = 8
        '
        'lstWorkouts
        '
        Me.lstWorkouts.FormattingEnabled = True
        Me.lstWorkouts.Location = New System.Drawing.Point(245, 25)
        Me.lstWorkouts.Name = "lstWorkouts"
        Me.lstWorkouts.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstWorkouts.Size = New System.Drawing.Size(157, 134)
        Me.lstWorkouts.TabIndex = 10
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(245, 194)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 11
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(331, 194)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 12
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lblCourses
        '
        Me.lblCourses.AutoSize = True
        Me.lblCourses.Location = New System.Drawing.Point(9, 9)
        Me.lblCourses.Name = "lblCourses"
        Me.lblCourses.Size = New System.Drawing.Size(45, 13)
        Me.lblCourses.TabIndex = 13
        Me.lblCourses.Text = "Courses"
        '
        'lblWorkouts
        '
        Me.lblWorkouts.AutoSize = True
        Me.lblWorkouts.Location = New System.Drawing.Point(245, 9)
        Me.lblWorkouts.Name = "lblWorkouts"
        Me.lblWorkouts.Size = New System.Drawing.Size(75, 13)
        Me.lblWorkouts.TabIndex = 14
        Me.lblWorkouts.Text = "Workout Type"
        '
        'grpDistance
        '
        Me.grpDistance.Controls.Add(Me.txtDistanceValue)
        Me.grpDistance.Controls.Add(Me.cbDistanceEquals)
        Me.grpDistance.Controls.Add(Me.lblDistance)
        Me.grpDistance.Location = New System.Drawing.Point(7, 165)
        Me.grpDistance.Name = "grpDistance"
        Me.grpDistance.Size = New System.Drawing.Size(211, 52)
        Me.grpDistance.TabIndex = 16
        Me.grpDistance.TabStop = False
        Me.grpDistance.Text = "Distance"
        '
        'txtDistanceValue
        '
        Me.txtDistanceValue.Location = New System.Drawing.Point(115, 20)
        Me.txtDistanceValue.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtDistanceValue.Name = "txtDistanceValue"
        Me.txtDistanceValue.Size = New System.Drawing.Size(70, 20)
        Me.txtDistanceValue.TabIndex = 17
        '
        'frmTextRptCriteria
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(418, 231)
        Me.Controls.Add(Me.grpDistance)
        Me.Controls.Add(Me.lblWorkouts)
        Me.Controls.Add(Me.lblCourses)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lstWorkouts)
        Me.Controls.Add(Me.lstCourses)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmTextRptCriteria"
        Me.Text = "Report Criteria"
        Me.grpDistance.ResumeLayout(False)
        Me.grpDistance.PerformLayout()
        CType(Me.txtDistanceValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstCourses As System.Windows.Forms.ListBox
    Friend WithEvents lblDistance As System.Windows.Forms.Label
    Friend WithEvents cbDistanceEquals As System.Windows.Forms.ComboBox
    Friend WithEvents lstWorkouts As System.Windows.Forms.ListBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblCourses As System.Windows.Forms.Label
    Friend WithEvents lblWorkouts As System.Windows.Forms.Label
    Friend WithEvents grpDistance As System.Windows.Forms.GroupBox
    Friend WithEvents txtDistanceValue As System.Windows.Forms.NumericUpDown
End Class
