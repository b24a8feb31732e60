<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCourses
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCourses))
        Me.lblExerciseType = New System.Windows.Forms.Label
        Me.cbExerciseType = New System.Windows.Forms.ComboBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabAddCourse = New System.Windows.Forms.TabPage
        Me.cmdInsert = New System.Windows.Forms.Button
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.txtKilometers = New System.Windows.Forms.TextBox
        Me.txtMiles = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblDescription = New System.Windows.Forms.Label
        Me.lblKilometers = New System.Windows.Forms.Label
        Me.lblMiles = New System.Windows.Forms.Label
        Me.lblCourseName = New System.Windows.Forms.Label
        Me.tabEditCourse = New System.Windows.Forms.TabPage
        Me.cmdUpdate = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dgvCourses = New System.Windows.Forms.DataGridView
        Me.myToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.tabAddCourse.SuspendLayout()
        Me.tabEditCourse.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvCourses, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblExerciseType
        '
        Me.lblExerciseType.AutoSize = True
        Me.lblExerciseType.Location = New System.Drawing.Point(12, 30)
        Me.lblExerciseType.Name = "lblExerciseType"
        Me.lblExerciseType.Size = New System.Drawing.Size(50, 13)
        Me.lblExerciseType.TabIndex = 0
        Me.lblExerciseType.Text = "Exercise:"
        '
        'cbExerciseType
        '
        Me.cbExerciseType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbExerciseType.FormattingEnabled = True
        Me.cbExerciseType.Location = New System.Drawing.Point(68, 22)
        Me.cbExerciseType.Name = "cbExerciseType"
        Me.cbExerciseType.Size = New System.Drawing.Size(121, 21)
        Me.cbExerciseType.TabIndex = 1
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabAddCourse)
        Me.TabControl1.Controls.Add(Me.tabEditCourse)
        Me.TabControl1.Location = New System.Drawing.Point(15, 63)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(586, 374)
        Me.TabControl1.TabIndex = 2
        '
        'tabAddCourse
        '
        Me.tabAddCourse.Controls.Add(Me.cmdInsert)
        Me.tabAddCourse.Controls.Add(Me.txtDescription)
        Me.tabAddCourse.Controls.Add(Me.txtKilometers)
        Me.tabAddCourse.Controls.Add(Me.txtMiles)
        Me.tabAddCourse.Controls.Add(Me.txtName)
        Me.tabAddCourse.Controls.Add(Me.lblDescription)
        Me.tabAddCourse.Controls.Add(Me.lblKilometers)
        Me.tabAddCourse.Controls.Add(Me.lblMiles)
        Me.tabAddCourse.Controls.Add(Me.lblCourseName)
        Me.tabAddCourse.Location = New System.Drawing.Point(4, 22)
        Me.tabAddCourse.Name = "tabAddCourse"
        Me.tabAddCourse.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAddCourse.Size = New System.Drawing.Size(578, 348)
        Me.tabAddCourse.TabIndex = 0
        Me.tabAddCourse.Text = "Add Course"
        Me.tabAddCourse.UseVisualStyleBackColor = True
        '
        'cmdInsert
        '
        Me.cmdInsert.Location = New System.Drawing.Point(117, 210)
        Me.cmdInsert.Name = "cmdInsert"
        Me.cmdInsert.Size = New System.Drawing.Size(75, 23)
        Me.cmdInsert.TabIndex = 8
        Me.cmdInsert.Text = "Save"
        Me.cmdInsert.UseVisualStyleBackColor = True
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(117, 95)
        Me.txtDescription.MaxLength = 255
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(316, 100)
        Me.txtDescription.TabIndex = 7
        '
        'txtKilometers
        '
        Me.txtKilometers.Location = New System.Drawing.Point(333, 60)
        Me.txtKilometers.MaxLength = 8
        Me.txtKilometers.Name = "txtKilometers"
        Me.txtKilometers.Size = New System.Drawing.Size(100, 20)
        Me.txtKilometers.TabIndex = 6
        '
        'txtMiles
        '
        Me.txtMiles.Location = New System.Drawing.Point(117, 60)
        Me.txtMiles.MaxLength = 8
        Me.txtMiles.Name = "txtMiles"
        Me.txtMiles.Size = New System.Drawing.Size(100, 20)
        Me.txtMiles.TabIndex = 5
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(117, 30)
        Me.txtName.MaxLength = 40
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(156, 20)
        Me.txtName.TabIndex = 4
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(12, 93)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(99, 13)
        Me.lblDescription.TabIndex = 3
        Me.lblDescription.Text = "Course Description:"
        '
        'lblKilometers
        '
        Me.lblKilometers.AutoSize = True
        Me.lblKilometers.Location = New System.Drawing.Point(232, 67)
        Me.lblKilometers.Name = "lblKilometers"
        Me.lblKilometers.Size = New System.Drawing.Size(95, 13)
        Me.lblKilometers.TabIndex = 2
        Me.lblKilometers.Text = "Default Kilometers:"
        '
        'lblMiles
        '
        Me.lblMiles.AutoSize = True
        Me.lblMiles.Location = New System.Drawing.Point(40, 67)
        Me.lblMiles.Name = "lblMiles"
        Me.lblMiles.Size = New System.Drawing.Size(71, 13)
        Me.lblMiles.TabIndex = 1
        Me.lblMiles.Text = "Default Miles:"
        '
        'lblCourseName
        '
        Me.lblCourseName.AutoSize = True
        Me.lblCourseName.Location = New System.Drawing.Point(37, 37)
        Me.lblCourseName.Name = "lblCourseName"
        Me.lblCourseName.Size = New System.Drawing.Size(74, 13)
        Me.lblCourseName.TabIndex = 0
        Me.lblCourseName.Text = "Course Name:"
        '
        'tabEditCourse
        '
        Me.tabEditCourse.Controls.Add(Me.cmdUpdate)
        Me.tabEditCourse.Controls.Add(Me.Panel1)
        Me.tabEditCourse.Location = New System.Drawing.Point(4, 22)
        Me.tabEditCourse.Name = "tabEditCourse"
        Me.tabEditCourse.Padding = New System.Windows.Forms.Padding(3)
        Me.tabEditCourse.Size = New System.Drawing.Size(578, 348)
        Me.tabEditCourse.TabIndex = 1
        Me.tabEditCourse.Text = "Edit Courses"
        Me.tabEditCourse.UseVisualStyleBackColor = True
        '
        'cmdUpdate
        '
        Me.cmdUpdate.Location = New System.Drawing.Point(223, 309)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(75, 23)
        Me.cmdUpdate.TabIndex = 3
        Me.cmdUpdate.Text = "Save"
        Me.cmdUpdate.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dgvCourses)
        Me.Panel1.Location = New System.Drawing.Point(16, 31)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(543, 272)
        Me.Panel1.TabIndex = 0
        '
        'dgvCourses
        '
        Me.dgvCourses.AllowUserToAddRows = False
        Me.dgvCourses.AllowUserToDeleteRows = False
        Me.dgvCourses.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCourses.Location = New System.Drawing.Point(13, 34)
        Me.dgvCourses.Name = "dgvCourses"
        Me.dgvCourses.Size = New System.Drawing.Size(346, 138)
        Me.dgvCourses.TabIndex = 0
        '
        'frmCourses
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(613, 449)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cbExerciseType)
        Me.Controls.Add(Me.lblExerciseType)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmCourses"
        Me.Text = "Add / Edit Courses"
        Me.TabControl1.ResumeLayout(False)
        Me.tabAddCourse.ResumeLayout(False)
        Me.tabAddCourse.PerformLayout()
        Me.tabEditCourse.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgvCourses, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblExerciseType As System.Windows.Forms.Label
    Friend WithEvents cbExerciseType As System.Windows.Forms.ComboBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabAddCourse As System.Windows.Forms.TabPage
    Friend WithEvents tabEditCourse As System.Windows.Forms.TabPage
    Friend WithEvents cmdInsert As System.Windows.Forms.Button
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtKilometers As System.Windows.Forms.TextBox
    Friend WithEvents txtMiles As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblKilometers As System.Windows.Forms.Label
    Friend WithEvents lblMiles As System.Windows.Forms.Label
    Friend WithEvents lblCourseName As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dgvCourses As System.Windows.Forms.DataGridView
    Friend WithEvents cmdUpdate As System.Windows.Forms.Button
    Friend WithEvents myToolTip As System.Windows.Forms.ToolTip
End Class
