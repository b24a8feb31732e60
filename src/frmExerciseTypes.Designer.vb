<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExerciseTypes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExerciseTypes))
        Me.lblExerciseType = New System.Windows.Forms.Label()
        Me.cbExerciseType = New System.Windows.Forms.ComboBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabAddExType = New System.Windows.Forms.TabPage()
        Me.tabEditExType = New System.Windows.Forms.TabPage()
        Me.pnlDetail = New System.Windows.Forms.Panel()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtExerciseType = New System.Windows.Forms.TextBox()
        Me.chkIsActive = New System.Windows.Forms.CheckBox()
        Me.lblColor = New System.Windows.Forms.Label()
        Me.lblColorPreview = New System.Windows.Forms.Label()
        Me.cmdColor = New System.Windows.Forms.Button()
        Me.chkIncEquipment = New System.Windows.Forms.CheckBox()
        Me.chkIncWorkoutTypes = New System.Windows.Forms.CheckBox()
        Me.chkIncCourses = New System.Windows.Forms.CheckBox()
        Me.chkIncDistance = New System.Windows.Forms.CheckBox()
        Me.chkCalcPace = New System.Windows.Forms.CheckBox()
        Me.lblFields = New System.Windows.Forms.Label()
        Me.dgvFields = New System.Windows.Forms.DataGridView()
        Me.cmdAddField = New System.Windows.Forms.Button()
        Me.cmdRemoveField = New System.Windows.Forms.Button()
        Me.cmdUp = New System.Windows.Forms.Button()
        Me.cmdDown = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        CType(Me.dgvFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblExerciseType
        '
        Me.lblExerciseType.AutoSize = True
        Me.lblExerciseType.Location = New System.Drawing.Point(12, 17)
        Me.lblExerciseType.Text = "Exercise Type:"
        Me.lblExerciseType.Name = "lblExerciseType"
        '
        'cbExerciseType
        '
        Me.cbExerciseType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbExerciseType.Location = New System.Drawing.Point(95, 9)
        Me.cbExerciseType.Size = New System.Drawing.Size(150, 21)
        Me.cbExerciseType.TabIndex = 0
        Me.cbExerciseType.Name = "cbExerciseType"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabAddExType)
        Me.TabControl1.Controls.Add(Me.tabEditExType)
        Me.TabControl1.Location = New System.Drawing.Point(15, 42)
        Me.TabControl1.Size = New System.Drawing.Size(500, 330)
        Me.TabControl1.TabIndex = 1
        Me.TabControl1.Name = "TabControl1"
        '
        'tabAddExType
        '
        Me.tabAddExType.Controls.Add(Me.pnlDetail)
        Me.tabAddExType.Location = New System.Drawing.Point(4, 22)
        Me.tabAddExType.Size = New System.Drawing.Size(492, 304)
        Me.tabAddExType.Text = "Add Exercise Type"
        Me.tabAddExType.UseVisualStyleBackColor = True
        Me.tabAddExType.Name = "tabAddExType"
        '
        'tabEditExType
        '
        Me.tabEditExType.Location = New System.Drawing.Point(4, 22)
        Me.tabEditExType.Size = New System.Drawing.Size(492, 304)
        Me.tabEditExType.Text = "Edit Exercise Types"
        Me.tabEditExType.UseVisualStyleBackColor = True
        Me.tabEditExType.Name = "tabEditExType"
        '
        'pnlDetail
        '
        Me.pnlDetail.Controls.Add(Me.lblName)
        Me.pnlDetail.Controls.Add(Me.txtExerciseType)
        Me.pnlDetail.Controls.Add(Me.chkIsActive)
        Me.pnlDetail.Controls.Add(Me.lblColor)
        Me.pnlDetail.Controls.Add(Me.lblColorPreview)
        Me.pnlDetail.Controls.Add(Me.cmdColor)
        Me.pnlDetail.Controls.Add(Me.chkIncEquipment)
        Me.pnlDetail.Controls.Add(Me.chkIncWorkoutTypes)
        Me.pnlDetail.Controls.Add(Me.chkIncCourses)
        Me.pnlDetail.Controls.Add(Me.chkIncDistance)
        Me.pnlDetail.Controls.Add(Me.chkCalcPace)
        Me.pnlDetail.Controls.Add(Me.lblFields)
        Me.pnlDetail.Controls.Add(Me.dgvFields)
        Me.pnlDetail.Controls.Add(Me.cmdAddField)
        Me.pnlDetail.Controls.Add(Me.cmdRemoveField)
        Me.pnlDetail.Controls.Add(Me.cmdUp)
        Me.pnlDetail.Controls.Add(Me.cmdDown)
        Me.pnlDetail.Controls.Add(Me.cmdSave)
        Me.pnlDetail.Location = New System.Drawing.Point(0, 0)
        Me.pnlDetail.Size = New System.Drawing.Size(492, 304)
        Me.pnlDetail.TabIndex = 0
        Me.pnlDetail.Name = "pnlDetail"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(10, 13)
        Me.lblName.Text = "Name:"
        Me.lblName.Name = "lblName"
        '
        'txtExerciseType
        '
        Me.txtExerciseType.Location = New System.Drawing.Point(100, 10)
        Me.txtExerciseType.MaxLength = 40
        Me.txtExerciseType.Size = New System.Drawing.Size(150, 20)
        Me.txtExerciseType.TabIndex = 0
        Me.txtExerciseType.Name = "txtExerciseType"
        '
        'chkIsActive
        '
        Me.chkIsActive.AutoSize = True
        Me.chkIsActive.Location = New System.Drawing.Point(270, 12)
        Me.chkIsActive.Text = "Active"
        Me.chkIsActive.TabIndex = 1
        Me.chkIsActive.Name = "chkIsActive"
        '
        'lblColor
        '
        Me.lblColor.AutoSize = True
        Me.lblColor.Location = New System.Drawing.Point(10, 43)
        Me.lblColor.Text = "Calendar Colour:"
        Me.lblColor.Name = "lblColor"
        '
        'lblColorPreview
        '
        Me.lblColorPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColorPreview.Location = New System.Drawing.Point(100, 40)
        Me.lblColorPreview.Size = New System.Drawing.Size(40, 20)
        Me.lblColorPreview.Name = "lblColorPreview"
        '
        'cmdColor
        '
        Me.cmdColor.Location = New System.Drawing.Point(150, 38)
        Me.cmdColor.Size = New System.Drawing.Size(75, 23)
        Me.cmdColor.TabIndex = 2
        Me.cmdColor.Text = "Colour..."
        Me.cmdColor.UseVisualStyleBackColor = True
        Me.cmdColor.Name = "cmdColor"
        '
        'chkIncEquipment
        '
        Me.chkIncEquipment.AutoSize = True
        Me.chkIncEquipment.Location = New System.Drawing.Point(10, 72)
        Me.chkIncEquipment.Text = "Include Equipment"
        Me.chkIncEquipment.TabIndex = 3
        Me.chkIncEquipment.Name = "chkIncEquipment"
        '
        'chkIncWorkoutTypes
        '
        Me.chkIncWorkoutTypes.AutoSize = True
        Me.chkIncWorkoutTypes.Location = New System.Drawing.Point(170, 72)
        Me.chkIncWorkoutTypes.Text = "Include Workout Types"
        Me.chkIncWorkoutTypes.TabIndex = 4
        Me.chkIncWorkoutTypes.Name = "chkIncWorkoutTypes"
        '
        'chkIncCourses
        '
        Me.chkIncCourses.AutoSize = True
        Me.chkIncCourses.Location = New System.Drawing.Point(10, 96)
        Me.chkIncCourses.Text = "Include Courses"
        Me.chkIncCourses.TabIndex = 5
        Me.chkIncCourses.Name = "chkIncCourses"
        '
        'chkIncDistance
        '
        Me.chkIncDistance.AutoSize = True
        Me.chkIncDistance.Location = New System.Drawing.Point(170, 96)
        Me.chkIncDistance.Text = "Include Distance"
        Me.chkIncDistance.TabIndex = 6
        Me.chkIncDistance.Name = "chkIncDistance"
        '
        'chkCalcPace
        '
        Me.chkCalcPace.AutoSize = True
        Me.chkCalcPace.Location = New System.Drawing.Point(10, 120)
        Me.chkCalcPace.Text = "Calculate Pace"
        Me.chkCalcPace.TabIndex = 7
        Me.chkCalcPace.Name = "chkCalcPace"
        '
        'lblFields
        '
        Me.lblFields.AutoSize = True
        Me.lblFields.Location = New System.Drawing.Point(10, 148)
        Me.lblFields.Text = "User Defined Fields:"
        Me.lblFields.Name = "lblFields"
        '
        'dgvFields
        '
        Me.dgvFields.AllowUserToAddRows = False
        Me.dgvFields.AllowUserToDeleteRows = False
        Me.dgvFields.Location = New System.Drawing.Point(10, 165)
        Me.dgvFields.Size = New System.Drawing.Size(300, 100)
        Me.dgvFields.TabIndex = 8
        Me.dgvFields.Name = "dgvFields"
        '
        'cmdAddField
        '
        Me.cmdAddField.Location = New System.Drawing.Point(320, 165)
        Me.cmdAddField.Size = New System.Drawing.Size(75, 23)
        Me.cmdAddField.TabIndex = 9
        Me.cmdAddField.Text = "Add Field"
        Me.cmdAddField.UseVisualStyleBackColor = True
        Me.cmdAddField.Name = "cmdAddField"
        '
        'cmdRemoveField
        '
        Me.cmdRemoveField.Location = New System.Drawing.Point(320, 190)
        Me.cmdRemoveField.Size = New System.Drawing.Size(75, 23)
        Me.cmdRemoveField.TabIndex = 10
        Me.cmdRemoveField.Text = "Remove"
        Me.cmdRemoveField.UseVisualStyleBackColor = True
        Me.cmdRemoveField.Name = "cmdRemoveField"
        '
        'cmdUp
        '
        Me.cmdUp.Location = New System.Drawing.Point(320, 215)
        Me.cmdUp.Size = New System.Drawing.Size(75, 23)
        Me.cmdUp.TabIndex = 11
        Me.cmdUp.Text = "Up"
        Me.cmdUp.UseVisualStyleBackColor = True
        Me.cmdUp.Name = "cmdUp"
        '
        'cmdDown
        '
        Me.cmdDown.Location = New System.Drawing.Point(320, 240)
        Me.cmdDown.Size = New System.Drawing.Size(75, 23)
        Me.cmdDown.TabIndex = 12
        Me.cmdDown.Text = "Down"
        Me.cmdDown.UseVisualStyleBackColor = True
        Me.cmdDown.Name = "cmdDown"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(120, 273)
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 13
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        Me.cmdSave.Name = "cmdSave"
        '
        'frmExerciseTypes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(530, 385)
        Me.Controls.Add(Me.lblExerciseType)
        Me.Controls.Add(Me.cbExerciseType)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmExerciseTypes"
        Me.Text = "Add / Edit Exercise Types"
        CType(Me.dgvFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblExerciseType As System.Windows.Forms.Label
    Friend WithEvents cbExerciseType As System.Windows.Forms.ComboBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabAddExType As System.Windows.Forms.TabPage
    Friend WithEvents tabEditExType As System.Windows.Forms.TabPage
    Friend WithEvents pnlDetail As System.Windows.Forms.Panel
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtExerciseType As System.Windows.Forms.TextBox
    Friend WithEvents chkIsActive As System.Windows.Forms.CheckBox
    Friend WithEvents lblColor As System.Windows.Forms.Label
    Friend WithEvents lblColorPreview As System.Windows.Forms.Label
    Friend WithEvents cmdColor As System.Windows.Forms.Button
    Friend WithEvents chkIncEquipment As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncWorkoutTypes As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncCourses As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncDistance As System.Windows.Forms.CheckBox
    Friend WithEvents chkCalcPace As System.Windows.Forms.CheckBox
    Friend WithEvents lblFields As System.Windows.Forms.Label
    Friend WithEvents dgvFields As System.Windows.Forms.DataGridView
    Friend WithEvents cmdAddField As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveField As System.Windows.Forms.Button
    Friend WithEvents cmdUp As System.Windows.Forms.Button
    Friend WithEvents cmdDown As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
End Class
