<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddExercise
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddExercise))
        Me.txtExerciseDate = New System.Windows.Forms.TextBox()
        Me.cbEquipment = New System.Windows.Forms.ComboBox()
        Me.cbWorkoutTypes = New System.Windows.Forms.ComboBox()
        Me.cbCourses = New System.Windows.Forms.ComboBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.lblExerciseDate = New System.Windows.Forms.Label()
        Me.lblEquipment = New System.Windows.Forms.Label()
        Me.lblWorkoutTypes = New System.Windows.Forms.Label()
        Me.lblCourses = New System.Windows.Forms.Label()
        Me.lblExerciseDay = New System.Windows.Forms.Label()
        Me.txtExerciseDay = New System.Windows.Forms.TextBox()
        Me.lblMiles = New System.Windows.Forms.Label()
        Me.txtMiles = New System.Windows.Forms.TextBox()
        Me.lblKilometers = New System.Windows.Forms.Label()
        Me.txtKilometers = New System.Windows.Forms.TextBox()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.txtTime = New System.Windows.Forms.TextBox()
        Me.lblPace = New System.Windows.Forms.Label()
        Me.txtPace = New System.Windows.Forms.TextBox()
        Me.grpLast5 = New System.Windows.Forms.GroupBox()
        Me.lblLast5 = New System.Windows.Forms.Label()
        Me.lblLast4 = New System.Windows.Forms.Label()
        Me.lblLast3 = New System.Windows.Forms.Label()
        Me.lblLast2 = New System.Windows.Forms.Label()
        Me.lblLast1 = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdAddEquipment = New System.Windows.Forms.LinkLabel()
        Me.cmdAddWorkout = New System.Windows.Forms.LinkLabel()
        Me.cmdAddCourse = New System.Windows.Forms.LinkLabel()
        Me.chkIsCompetition = New System.Windows.Forms.CheckBox()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.cmdShowRaceDetail = New System.Windows.Forms.LinkLabel()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.grpLast5.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtExerciseDate
        '
        Me.txtExerciseDate.Location = New System.Drawing.Point(155, 50)
        Me.txtExerciseDate.Name = "txtExerciseDate"
        Me.txtExerciseDate.ReadOnly = True
        Me.txtExerciseDate.Size = New System.Drawing.Size(165, 20)
        Me.txtExerciseDate.TabIndex = 0
        Me.txtExerciseDate.TabStop = False
        '
        'cbEquipment
        '
        Me.cbEquipment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEquipment.FormattingEnabled = True
        Me.cbEquipment.Location = New System.Drawing.Point(155, 225)
        Me.cbEquipment.Name = "cbEquipment"
        Me.cbEquipment.Size = New System.Drawing.Size(214, 21)
        Me.cbEquipment.TabIndex = 5
        Me.cbEquipment.Visible = False
        '
        'cbWorkoutTypes
        '
        Me.cbWorkoutTypes.FormattingEnabled = True
        Me.cbWorkoutTypes.Location = New System.Drawing.Point(155, 260)
        Me.cbWorkoutTypes.Name = "cbWorkoutTypes"
        Me.cbWorkoutTypes.Size = New System.Drawing.Size(214, 21)
        Me.cbWorkoutTypes.TabIndex = 6
        Me.cbWorkoutTypes.Visible = False
        '
        'cbCourses
        '
        Me.cbCourses.FormattingEnabled = True
        Me.cbCourses.Location = New System.Drawing.Point(155, 119)
        Me.cbCourses.Name = "cbCourses"
        Me.cbCourses.Size = New System.Drawing.Size(214, 21)
        Me.cbCourses.TabIndex = 1
        Me.cbCourses.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(155, 365)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 7
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = True
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(151, 9)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(132, 24)
        Me.lblHeader.TabIndex = 5
        Me.lblHeader.Text = "Exercise Entry"
        '
        'lblExerciseDate
        '
        Me.lblExerciseDate.AutoSize = True
        Me.lblExerciseDate.Location = New System.Drawing.Point(73, 57)
        Me.lblExerciseDate.Name = "lblExerciseDate"
        Me.lblExerciseDate.Size = New System.Drawing.Size(76, 13)
        Me.lblExerciseDate.TabIndex = 6
        Me.lblExerciseDate.Text = "Exercise Date:"
        '
        'lblEquipment
        '
        Me.lblEquipment.AutoSize = True
        Me.lblEquipment.Location = New System.Drawing.Point(89, 233)
        Me.lblEquipment.Name = "lblEquipment"
        Me.lblEquipment.Size = New System.Drawing.Size(60, 13)
        Me.lblEquipment.TabIndex = 7
        Me.lblEquipment.Text = "Equipment:"
        Me.lblEquipment.Visible = False
        '
        'lblWorkoutTypes
        '
        Me.lblWorkoutTypes.AutoSize = True
        Me.lblWorkoutTypes.Location = New System.Drawing.Point(71, 268)
        Me.lblWorkoutTypes.Name = "lblWorkoutTypes"
        Me.lblWorkoutTypes.Size = New System.Drawing.Size(78, 13)
        Me.lblWorkoutTypes.TabIndex = 8
        Me.lblWorkoutTypes.Text = "Workout Type:"
        Me.lblWorkoutTypes.Visible = False
        '
        'lblCourses
        '
        Me.lblCourses.AutoSize = True
        Me.lblCourses.Location = New System.Drawing.Point(106, 127)
        Me.lblCourses.Name = "lblCourses"
        Me.lblCourses.Size = New System.Drawing.Size(43, 13)
        Me.lblCourses.TabIndex = 9
        Me.lblCourses.Text = "Course:"
        Me.lblCourses.Visible = False
        '
        'lblExerciseDay
        '
        Me.lblExerciseDay.AutoSize = True
        Me.lblExerciseDay.Location = New System.Drawing.Point(120, 92)
        Me.lblExerciseDay.Name = "lblExerciseDay"
        Me.lblExerciseDay.Size = New System.Drawing.Size(29, 13)
        Me.lblExerciseDay.TabIndex = 10
        Me.lblExerciseDay.Text = "Day:"
        '
        'txtExerciseDay
        '
        Me.txtExerciseDay.Location = New System.Drawing.Point(155, 85)
        Me.txtExerciseDay.Name = "txtExerciseDay"
        Me.txtExerciseDay.ReadOnly = True
        Me.txtExerciseDay.Size = New System.Drawing.Size(100, 20)
        Me.txtExerciseDay.TabIndex = 11
        Me.txtExerciseDay.TabStop = False
        '
        'lblMiles
        '
        Me.lblMiles.AutoSize = True
        Me.lblMiles.Location = New System.Drawing.Point(115, 162)
        Me.lblMiles.Name = "lblMiles"
        Me.lblMiles.Size = New System.Drawing.Size(34, 13)
        Me.lblMiles.TabIndex = 12
        Me.lblMiles.Text = "Miles:"
        Me.lblMiles.Visible = False
        '
        'txtMiles
        '
        Me.txtMiles.Location = New System.Drawing.Point(155, 155)
        Me.txtMiles.MaxLength = 6
        Me.txtMiles.Name = "txtMiles"
        Me.txtMiles.Size = New System.Drawing.Size(50, 20)
        Me.txtMiles.TabIndex = 2
        Me.txtMiles.Visible = False
        '
        'lblKilometers
        '
        Me.lblKilometers.AutoSize = True
        Me.lblKilometers.Location = New System.Drawing.Point(246, 162)
        Me.lblKilometers.Name = "lblKilometers"
        Me.lblKilometers.Size = New System.Drawing.Size(58, 13)
        Me.lblKilometers.TabIndex = 14
        Me.lblKilometers.Text = "Kilometers:"
        Me.lblKilometers.Visible = False
        '
        'txtKilometers
        '
        Me.txtKilometers.Location = New System.Drawing.Point(310, 155)
        Me.txtKilometers.MaxLength = 6
        Me.txtKilometers.Name = "txtKilometers"
        Me.txtKilometers.Size = New System.Drawing.Size(50, 20)
        Me.txtKilometers.TabIndex = 3
        Me.txtKilometers.Visible = False
        '
        'lblTime
        '
        Me.lblTime.AutoSize = True
        Me.lblTime.Location = New System.Drawing.Point(66, 197)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(83, 13)
        Me.lblTime.TabIndex = 16
        Me.lblTime.Text = "Time (hr:mm:ss):"
        '
        'txtTime
        '
        Me.txtTime.Location = New System.Drawing.Point(155, 190)
        Me.txtTime.Name = "txtTime"
        Me.txtTime.Size = New System.Drawing.Size(100, 20)
        Me.txtTime.TabIndex = 4
        '
        'lblPace
        '
        Me.lblPace.AutoSize = True
        Me.lblPace.Location = New System.Drawing.Point(269, 197)
        Me.lblPace.Name = "lblPace"
        Me.lblPace.Size = New System.Drawing.Size(35, 13)
        Me.lblPace.TabIndex = 18
        Me.lblPace.Text = "Pace:"
        Me.lblPace.Visible = False
        '
        'txtPace
        '
        Me.txtPace.Location = New System.Drawing.Point(310, 190)
        Me.txtPace.Name = "txtPace"
        Me.txtPace.ReadOnly = True
        Me.txtPace.Size = New System.Drawing.Size(59, 20)
        Me.txtPace.TabIndex = 19
        Me.txtPace.TabStop = False
        Me.txtPace.Visible = False
        '
        'grpLast5
        '
        Me.grpLast5.Controls.Add(Me.lblLast5)
        Me.grpLast5.Controls.Add(Me.lblLast4)
        Me.grpLast5.Controls.Add(Me.lblLast3)
        Me.grpLast5.Controls.Add(Me.lblLast2)
        Me.grpLast5.Controls.Add(Me.lblLast1)
        Me.grpLast5.Location = New System.Drawing.Point(472, 12)
        Me.grpLast5.Name = "grpLast5"
        Me.grpLast5.Size = New System.Drawing.Size(243, 128)
        Me.grpLast5.TabIndex = 20
        Me.grpLast5.TabStop = False
        Me.grpLast5.Text = "Last 5"
        '
        'lblLast5
        '
        Me.lblLast5.AutoSize = True
        Me.lblLast5.Location = New System.Drawing.Point(6, 105)
        Me.lblLast5.Name = "lblLast5"
        Me.lblLast5.Size = New System.Drawing.Size(39, 13)
        Me.lblLast5.TabIndex = 4
        Me.lblLast5.Text = "Label5"
        '
        'lblLast4
        '
        Me.lblLast4.AutoSize = True
        Me.lblLast4.Location = New System.Drawing.Point(6, 85)
        Me.lblLast4.Name = "lblLast4"
        Me.lblLast4.Size = New System.Drawing.Size(39, 13)
        Me.lblLast4.TabIndex = 3
        Me.lblLast4.Text = "Label4"
        '
        'lblLast3
        '
        Me.lblLast3.AutoSize = True
        Me.lblLast3.Location = New System.Drawing.Point(6, 65)
        Me.lblLast3.Name = "lblLast3"
        Me.lblLast3.Size = New System.Drawing.Size(39, 13)
        Me.lblLast3.TabIndex = 2
        Me.lblLast3.Text = "Label3"
        '
        'lblLast2
        '
        Me.lblLast2.AutoSize = True
        Me.lblLast2.Location = New System.Drawing.Point(6, 45)
        Me.lblLast2.Name = "lblLast2"
        Me.lblLast2.Size = New System.Drawing.Size(39, 13)
        Me.lblLast2.TabIndex = 1
        Me.lblLast2.Text = "Label2"
        '
        'lblLast1
        '
        Me.lblLast1.AutoSize = True
        Me.lblLast1.Location = New System.Drawing.Point(6, 25)
        Me.lblLast1.Name = "lblLast1"
        Me.lblLast1.Size = New System.Drawing.Size(39, 13)
        Me.lblLast1.TabIndex = 0
        Me.lblLast1.Text = "Label1"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(245, 365)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdAddEquipment
        '
        Me.cmdAddEquipment.AutoSize = True
        Me.cmdAddEquipment.Location = New System.Drawing.Point(375, 233)
        Me.cmdAddEquipment.Name = "cmdAddEquipment"
        Me.cmdAddEquipment.Size = New System.Drawing.Size(102, 13)
        Me.cmdAddEquipment.TabIndex = 21
        Me.cmdAddEquipment.TabStop = True
        Me.cmdAddEquipment.Text = "Add/Edit Equipment"
        Me.cmdAddEquipment.Visible = False
        '
        'cmdAddWorkout
        '
        Me.cmdAddWorkout.AutoSize = True
        Me.cmdAddWorkout.Location = New System.Drawing.Point(375, 268)
        Me.cmdAddWorkout.Name = "cmdAddWorkout"
        Me.cmdAddWorkout.Size = New System.Drawing.Size(93, 13)
        Me.cmdAddWorkout.TabIndex = 22
        Me.cmdAddWorkout.TabStop = True
        Me.cmdAddWorkout.Text = "Add/Edit Workout"
        Me.cmdAddWorkout.Visible = False
        '
        'cmdAddCourse
        '
        Me.cmdAddCourse.AutoSize = True
        Me.cmdAddCourse.Location = New System.Drawing.Point(375, 127)
        Me.cmdAddCourse.Name = "cmdAddCourse"
        Me.cmdAddCourse.Size = New System.Drawing.Size(85, 13)
        Me.cmdAddCourse.TabIndex = 23
        Me.cmdAddCourse.TabStop = True
        Me.cmdAddCourse.Text = "Add/Edit Course"
        Me.cmdAddCourse.Visible = False
        '
        'chkIsCompetition
        '
        Me.chkIsCompetition.AutoSize = True
        Me.chkIsCompetition.Location = New System.Drawing.Point(155, 330)
        Me.chkIsCompetition.Name = "chkIsCompetition"
        Me.chkIsCompetition.Size = New System.Drawing.Size(209, 17)
        Me.chkIsCompetition.TabIndex = 24
        Me.chkIsCompetition.Text = "Entry Represents a Competition (Race)"
        Me.chkIsCompetition.UseVisualStyleBackColor = True
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.Location = New System.Drawing.Point(89, 302)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(54, 13)
        Me.lblComment.TabIndex = 25
        Me.lblComment.Text = "Comment:"
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(155, 295)
        Me.txtComment.MaxLength = 255
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(313, 20)
        Me.txtComment.TabIndex = 26
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'cmdShowRaceDetail
        '
        Me.cmdShowRaceDetail.AutoSize = True
        Me.cmdShowRaceDetail.Location = New System.Drawing.Point(375, 331)
        Me.cmdShowRaceDetail.Name = "cmdShowRaceDetail"
        Me.cmdShowRaceDetail.Size = New System.Drawing.Size(122, 13)
        Me.cmdShowRaceDetail.TabIndex = 27
        Me.cmdShowRaceDetail.TabStop = True
        Me.cmdShowRaceDetail.Text = "Show Competition Detail"
        Me.cmdShowRaceDetail.Visible = False
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(335, 365)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(75, 23)
        Me.cmdDelete.TabIndex = 28
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        Me.cmdDelete.Visible = False
        '
        'frmAddExercise
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(727, 413)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdShowRaceDetail)
        Me.Controls.Add(Me.txtComment)
        Me.Controls.Add(Me.lblComment)
        Me.Controls.Add(Me.chkIsCompetition)
        Me.Controls.Add(Me.cmdAddCourse)
        Me.Controls.Add(Me.cmdAddWorkout)
        Me.Controls.Add(Me.cmdAddEquipment)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.grpLast5)
        Me.Controls.Add(Me.txtPace)
        Me.Controls.Add(Me.lblPace)
        Me.Controls.Add(Me.txtTime)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.txtKilometers)
        Me.Controls.Add(Me.lblKilometers)
        Me.Controls.Add(Me.txtMiles)
        Me.Controls.Add(Me.lblMiles)
        Me.Controls.Add(Me.txtExerciseDay)
        Me.Controls.Add(Me.lblExerciseDay)
        Me.Controls.Add(Me.lblCourses)
        Me.Controls.Add(Me.lblWorkoutTypes)
        Me.Controls.Add(Me.lblEquipment)
        Me.Controls.Add(Me.lblExerciseDate)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.cbCourses)
        Me.Controls.Add(Me.cbWorkoutTypes)
        Me.Controls.Add(Me.cbEquipment)
        Me.Controls.Add(Me.txtExerciseDate)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAddExercise"
        Me.Text = "Add / Edit Exercise"
        Me.grpLast5.ResumeLayout(False)
        Me.grpLast5.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtExerciseDate As System.Windows.Forms.TextBox
    Friend WithEvents cbEquipment As System.Windows.Forms.ComboBox
    Friend WithEvents cbWorkoutTypes As System.Windows.Forms.ComboBox
    Friend WithEvents cbCourses As System.Windows.Forms.ComboBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents lblExerciseDate As System.Windows.Forms.Label
    Friend WithEvents lblEquipment As System.Windows.Forms.Label
    Friend WithEvents lblWorkoutTypes As System.Windows.Forms.Label
    Friend WithEvents lblCourses As System.Windows.Forms.Label
    Friend WithEvents lblExerciseDay As System.Windows.Forms.Label
    Friend WithEvents txtExerciseDay As System.Windows.Forms.TextBox
    Friend WithEvents lblMiles As System.Windows.Forms.Label
    Friend WithEvents txtMiles As System.Windows.Forms.TextBox
    Friend WithEvents lblKilometers As System.Windows.Forms.Label
    Friend WithEvents txtKilometers As System.Windows.Forms.TextBox
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents txtTime As System.Windows.Forms.TextBox
    Friend WithEvents lblPace As System.Windows.Forms.Label
    Friend WithEvents txtPace As System.Windows.Forms.TextBox
    Friend WithEvents grpLast5 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblLast5 As System.Windows.Forms.Label
    Friend WithEvents lblLast4 As System.Windows.Forms.Label
    Friend WithEvents lblLast3 As System.Windows.Forms.Label
    Friend WithEvents lblLast2 As System.Windows.Forms.Label
    Friend WithEvents lblLast1 As System.Windows.Forms.Label
    Friend WithEvents cmdAddEquipment As System.Windows.Forms.LinkLabel
    Friend WithEvents cmdAddWorkout As System.Windows.Forms.LinkLabel
    Friend WithEvents cmdAddCourse As System.Windows.Forms.LinkLabel
    Friend WithEvents chkIsCompetition As System.Windows.Forms.CheckBox
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmdShowRaceDetail As System.Windows.Forms.LinkLabel
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
End Class
