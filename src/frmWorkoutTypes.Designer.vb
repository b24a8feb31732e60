<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWorkoutTypes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWorkoutTypes))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabAddWorkoutType = New System.Windows.Forms.TabPage()
        Me.cmdInsert = New System.Windows.Forms.Button()
        Me.txtWorkoutType = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tabEditWorkoutType = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dgvWorkouts = New System.Windows.Forms.DataGridView()
        Me.cmdUpdate = New System.Windows.Forms.Button()
        Me.cmdDown = New System.Windows.Forms.Button()
        Me.cmdUp = New System.Windows.Forms.Button()
        Me.lblExerciseType = New System.Windows.Forms.Label()
        Me.cbExerciseType = New System.Windows.Forms.ComboBox()
        Me.myToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.tabAddWorkoutType.SuspendLayout()
        Me.tabEditWorkoutType.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvWorkouts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabAddWorkoutType)
        Me.TabControl1.Controls.Add(Me.tabEditWorkoutType)
        Me.TabControl1.Location = New System.Drawing.Point(15, 52)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(388, 251)
        Me.TabControl1.TabIndex = 0
        '
        'tabAddWorkoutType
        '
        Me.tabAddWorkoutType.Controls.Add(Me.cmdInsert)
        Me.tabAddWorkoutType.Controls.Add(Me.txtWorkoutType)
        Me.tabAddWorkoutType.Controls.Add(Me.Label1)
        Me.tabAddWorkoutType.Location = New System.Drawing.Point(4, 22)
        Me.tabAddWorkoutType.Name = "tabAddWorkoutType"
        Me.tabAddWorkoutType.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAddWorkoutType.Size = New System.Drawing.Size(380, 225)
        Me.tabAddWorkoutType.TabIndex = 0
        Me.tabAddWorkoutType.Text = "Add Workout Type"
        Me.tabAddWorkoutType.UseVisualStyleBackColor = True
        '
        'cmdInsert
        '
        Me.cmdInsert.Location = New System.Drawing.Point(103, 68)
        Me.cmdInsert.Name = "cmdInsert"
        Me.cmdInsert.Size = New System.Drawing.Size(75, 23)
        Me.cmdInsert.TabIndex = 2
        Me.cmdInsert.Text = "Save"
        Me.cmdInsert.UseVisualStyleBackColor = True
        '
        'txtWorkoutType
        '
        Me.txtWorkoutType.Location = New System.Drawing.Point(103, 32)
        Me.txtWorkoutType.MaxLength = 40
        Me.txtWorkoutType.Name = "txtWorkoutType"
        Me.txtWorkoutType.Size = New System.Drawing.Size(162, 20)
        Me.txtWorkoutType.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Workout Type:"
        '
        'tabEditWorkoutType
        '
        Me.tabEditWorkoutType.Controls.Add(Me.Panel1)
        Me.tabEditWorkoutType.Controls.Add(Me.cmdUpdate)
        Me.tabEditWorkoutType.Controls.Add(Me.cmdDown)
        Me.tabEditWorkoutType.Controls.Add(Me.cmdUp)
        Me.tabEditWorkoutType.Location = New System.Drawing.Point(4, 22)
        Me.tabEditWorkoutType.Name = "tabEditWorkoutType"
        Me.tabEditWorkoutType.Padding = New System.Windows.Forms.Padding(3)
        Me.tabEditWorkoutType.Size = New System.Drawing.Size(380, 225)
        Me.tabEditWorkoutType.TabIndex = 1
        Me.tabEditWorkoutType.Text = "Edit Workout Types"
        Me.tabEditWorkoutType.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dgvWorkouts)
        Me.Panel1.Location = New System.Drawing.Point(16, 22)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(251, 161)
        Me.Panel1.TabIndex = 4
        '
        'dgvWorkouts
        '
        Me.dgvWorkouts.AllowUserToAddRows = False
        Me.dgvWorkouts.AllowUserToDeleteRows = False
        Me.dgvWorkouts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvWorkouts.Location = New System.Drawing.Point(3, 3)
        Me.dgvWorkouts.Name = "dgvWorkouts"
        Me.dgvWorkouts.Size = New System.Drawing.Size(231, 155)
        Me.dgvWorkouts.TabIndex = 0
        '
        'cmdUpdate
        '
        Me.cmdUpdate.Location = New System.Drawing.Point(86, 189)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(75, 23)
        Me.cmdUpdate.TabIndex = 3
        Me.cmdUpdate.Text = "Save"
        Me.cmdUpdate.UseVisualStyleBackColor = True
        '
        'cmdDown
        '
        Me.cmdDown.Location = New System.Drawing.Point(282, 87)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.Size = New System.Drawing.Size(75, 23)
        Me.cmdDown.TabIndex = 2
        Me.cmdDown.Text = "Down"
        Me.cmdDown.UseVisualStyleBackColor = True
        '
        'cmdUp
        '
        Me.cmdUp.Location = New System.Drawing.Point(282, 58)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.Size = New System.Drawing.Size(75, 23)
        Me.cmdUp.TabIndex = 1
        Me.cmdUp.Text = "Up"
        Me.cmdUp.UseVisualStyleBackColor = True
        '
        'lblExerciseType
        '
        Me.lblExerciseType.AutoSize = True
        Me.lblExerciseType.Location = New System.Drawing.Point(12, 17)
        Me.lblExerciseType.Name = "lblExerciseType"
        Me.lblExerciseType.Size = New System.Drawing.Size(50, 13)
        Me.lblExerciseType.TabIndex = 1
        Me.lblExerciseType.Text = "Exercise:"
        '
        'cbExerciseType
        '
        Me.cbExerciseType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbExerciseType.FormattingEnabled = True
        Me.cbExerciseType.Location = New System.Drawing.Point(68, 9)
        Me.cbExerciseType.Name = "cbExerciseType"
        Me.cbExerciseType.Size = New System.Drawing.Size(121, 21)
        Me.cbExerciseType.TabIndex = 2
        '
        'frmWorkoutTypes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(415, 315)
        Me.Controls.Add(Me.cbExerciseType)
        Me.Controls.Add(Me.lblExerciseType)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmWorkoutTypes"
        Me.Text = "Add / Edit Workout Type"
        Me.TabControl1.ResumeLayout(False)
        Me.tabAddWorkoutType.ResumeLayout(False)
        Me.tabAddWorkoutType.PerformLayout()
        Me.tabEditWorkoutType.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgvWorkouts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabAddWorkoutType As System.Windows.Forms.TabPage
    Friend WithEvents tabEditWorkoutType As System.Windows.Forms.TabPage
    Friend WithEvents lblExerciseType As System.Windows.Forms.Label
    Friend WithEvents cbExerciseType As System.Windows.Forms.ComboBox
    Friend WithEvents txtWorkoutType As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdInsert As System.Windows.Forms.Button
    Friend WithEvents dgvWorkouts As System.Windows.Forms.DataGridView
    Friend WithEvents cmdDown As System.Windows.Forms.Button
    Friend WithEvents cmdUp As System.Windows.Forms.Button
    Friend WithEvents cmdUpdate As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents myToolTip As System.Windows.Forms.ToolTip
End Class
