<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalendar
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalendar))
        Me.cbUser = New System.Windows.Forms.ComboBox()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.UtilitiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PaceCalculatorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserPreferencesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackupRestoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddEditUsersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddEditExerciseTypesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddEditWorkoutTypesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddEditEquipmentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddEditCoursesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddWeightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphicReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EquipmentReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WeightReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HowDoIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutExerciseLog2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtExerciseDate = New System.Windows.Forms.TextBox()
        Me.txtExerciseType = New System.Windows.Forms.TextBox()
        Me.txtExerciseTime = New System.Windows.Forms.TextBox()
        Me.txtDistance = New System.Windows.Forms.TextBox()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.txtExerciseID = New System.Windows.Forms.TextBox()
        Me.txtPace = New System.Windows.Forms.TextBox()
        Me.txtCourse = New System.Windows.Forms.TextBox()
        Me.SelExGroupBox = New System.Windows.Forms.GroupBox()
        Me.lblPace = New System.Windows.Forms.Label()
        Me.lblCourse = New System.Windows.Forms.Label()
        Me.lblDistance = New System.Windows.Forms.Label()
        Me.lblExerciseTime = New System.Windows.Forms.Label()
        Me.lblExerciseType = New System.Windows.Forms.Label()
        Me.lblExerciseDate = New System.Windows.Forms.Label()
        Me.lblExTypeTotals = New System.Windows.Forms.Label()
        Me.cbExerciseTypes = New System.Windows.Forms.ComboBox()
        Me.cmdSaveExTypeForTotals = New System.Windows.Forms.LinkLabel()
        Me.TotalsGroupBox = New System.Windows.Forms.GroupBox()
        Me.lblYearTotals = New System.Windows.Forms.Label()
        Me.lblYearTotHeader = New System.Windows.Forms.Label()
        Me.lblMonthTotals = New System.Windows.Forms.Label()
        Me.lblMonthTotHeader = New System.Windows.Forms.Label()
        Me.cmdRpt = New System.Windows.Forms.Button()
        Me.myToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdZedGraph = New System.Windows.Forms.Button()
        Me.MiscCtrlPanel = New System.Windows.Forms.Panel()
        Me.CtrlCalendar1 = New ExerciseLog2.ctrlCalendar()
        Me.MenuStrip1.SuspendLayout()
        Me.SelExGroupBox.SuspendLayout()
        Me.TotalsGroupBox.SuspendLayout()
        Me.MiscCtrlPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbUser
        '
        Me.cbUser.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbUser.FormattingEnabled = True
        Me.cbUser.Location = New System.Drawing.Point(154, 3)
        Me.cbUser.Name = "cbUser"
        Me.cbUser.Size = New System.Drawing.Size(121, 21)
        Me.cbUser.TabIndex = 0
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Location = New System.Drawing.Point(119, 11)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(32, 13)
        Me.lblUser.TabIndex = 1
        Me.lblUser.Text = "User:"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UtilitiesToolStripMenuItem, Me.FileToolStripMenuItem, Me.ReportsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(867, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'UtilitiesToolStripMenuItem
        '
        Me.UtilitiesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PaceCalculatorToolStripMenuItem, Me.UserPreferencesToolStripMenuItem1, Me.BackupRestoreToolStripMenuItem})
        Me.UtilitiesToolStripMenuItem.Name = "UtilitiesToolStripMenuItem"
        Me.UtilitiesToolStripMenuItem.Size = New System.Drawing.Size(53, 20)
        Me.UtilitiesToolStripMenuItem.Text = "Utilities"
        '
        'PaceCalculatorToolStripMenuItem
        '
        Me.PaceCalculatorToolStripMenuItem.Name = "PaceCalculatorToolStripMenuItem"
        Me.PaceCalculatorToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PaceCalculatorToolStripMenuItem.Text = "Pace Calculator"
        '
        'UserPreferencesToolStripMenuItem1
        '
        Me.UserPreferencesToolStripMenuItem1.Name = "UserPreferencesToolStripMenuItem1"
        Me.UserPreferencesToolStripMenuItem1.Size = New System.Drawing.Size(168, 22)
        Me.UserPreferencesToolStripMenuItem1.Text = "User Preferences"
        '
        'BackupRestoreToolStripMenuItem
        '
        Me.BackupRestoreToolStripMenuItem.Name = "BackupRestoreToolStripMenuItem"
        Me.BackupRestoreToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.BackupRestoreToolStripMenuItem.Text = "Backup / Restore"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddEditUsersToolStripMenuItem, Me.AddEditExerciseTypesToolStripMenuItem, Me.AddEditWorkoutTypesToolStripMenuItem, Me.AddEditEquipmentToolStripMenuItem, Me.AddEditCoursesToolStripMenuItem, Me.AddWeightToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.FileToolStripMenuItem.Text = "Add / Edit"
        '
        'AddEditUsersToolStripMenuItem
        '
        Me.AddEditUsersToolStripMenuItem.Name = "AddEditUsersToolStripMenuItem"
        Me.AddEditUsersToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.AddEditUsersToolStripMenuItem.Text = "Add / Edit Users"
        '
        'AddEditExerciseTypesToolStripMenuItem
        '
        Me.AddEditExerciseTypesToolStripMenuItem.Name = "AddEditExerciseTypesToolStripMenuItem"
        Me.AddEditExerciseTypesToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.AddEditExerciseTypesToolStripMenuItem.Text = "Add / Edit Exercise Types"
        '
        'AddEditWorkoutTypesToolStripMenuItem
        '
        Me.AddEditWorkoutTypesToolStripMenuItem.Name = "AddEditWorkoutTypesToolStripMenuItem"
        Me.AddEditWorkoutTypesToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.AddEditWorkoutTypesToolStripMenuItem.Text = "Add / Edit Workout Types"
        '
        'AddEditEquipmentToolStripMenuItem
        '
        Me.AddEditEquipmentToolStripMenuItem.Name = "AddEditEquipmentToolStripMenuItem"
        Me.AddEditEquipmentToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.AddEditEquipmentToolStripMenuItem.Text = "Add / Edit Equipment"
        '
        'AddEditCoursesToolStripMenuItem
        '
        Me.AddEditCoursesToolStripMenuItem.Name = "AddEditCoursesToolStripMenuItem"
        Me.AddEditCoursesToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.AddEditCoursesToolStripMenuItem.Text = "Add / Edit Courses"
        '
        'AddWeightToolStripMenuItem
        '
        Me.AddWeightToolStripMenuItem.Name = "AddWeightToolStripMenuItem"
        Me.AddWeightToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.AddWeightToolStripMenuItem.Text = "Add Weight"
        '
        'ReportsToolStripMenuItem
        '
        Me.ReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TextReportToolStripMenuItem, Me.GraphicReportToolStripMenuItem, Me.EquipmentReportToolStripMenuItem, Me.WeightReportToolStripMenuItem})
        Me.ReportsToolStripMenuItem.Name = "ReportsToolStripMenuItem"
        Me.ReportsToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.ReportsToolStripMenuItem.Text = "Reports"
        '
        'TextReportToolStripMenuItem
        '
        Me.TextReportToolStripMenuItem.Name = "TextReportToolStripMenuItem"
        Me.TextReportToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.TextReportToolStripMenuItem.Text = "Text Report"
        '
        'GraphicReportToolStripMenuItem
        '
        Me.GraphicReportToolStripMenuItem.Name = "GraphicReportToolStripMenuItem"
        Me.GraphicReportToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.GraphicReportToolStripMenuItem.Text = "Graphic Report"
        '
        'EquipmentReportToolStripMenuItem
        '
        Me.EquipmentReportToolStripMenuItem.Name = "EquipmentReportToolStripMenuItem"
        Me.EquipmentReportToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.EquipmentReportToolStripMenuItem.Text = "Equipment Report"
        '
        'WeightReportToolStripMenuItem
        '
        Me.WeightReportToolStripMenuItem.Name = "WeightReportToolStripMenuItem"
        Me.WeightReportToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.WeightReportToolStripMenuItem.Text = "Weight Report"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HowDoIToolStripMenuItem, Me.AboutExerciseLog2ToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'HowDoIToolStripMenuItem
        '
        Me.HowDoIToolStripMenuItem.Name = "HowDoIToolStripMenuItem"
        Me.HowDoIToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.HowDoIToolStripMenuItem.Text = "How Do I"
        '
        'AboutExerciseLog2ToolStripMenuItem
        '
        Me.AboutExerciseLog2ToolStripMenuItem.Name = "AboutExerciseLog2ToolStripMenuItem"
        Me.AboutExerciseLog2ToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AboutExerciseLog2ToolStripMenuItem.Text = "About ExerciseLog2"
        '
        'txtExerciseDate
        '
        Me.txtExerciseDate.Location = New System.Drawing.Point(64, 15)
        Me.txtExerciseDate.Name = "txtExerciseDate"
        Me.txtExerciseDate.ReadOnly = True
        Me.txtExerciseDate.Size = New System.Drawing.Size(100, 20)
        Me.txtExerciseDate.TabIndex = 9
        Me.txtExerciseDate.TabStop = False
        '
        'txtExerciseType
        '
        Me.txtExerciseType.Location = New System.Drawing.Point(64, 40)
        Me.txtExerciseType.Name = "txtExerciseType"
        Me.txtExerciseType.ReadOnly = True
        Me.txtExerciseType.Size = New System.Drawing.Size(100, 20)
        Me.txtExerciseType.TabIndex = 10
        Me.txtExerciseType.TabStop = False
        '
        'txtExerciseTime
        '
        Me.txtExerciseTime.Location = New System.Drawing.Point(64, 65)
        Me.txtExerciseTime.Name = "txtExerciseTime"
        Me.txtExerciseTime.ReadOnly = True
        Me.txtExerciseTime.Size = New System.Drawing.Size(100, 20)
        Me.txtExerciseTime.TabIndex = 11
        Me.txtExerciseTime.TabStop = False
        '
        'txtDistance
        '
        Me.txtDistance.Location = New System.Drawing.Point(64, 115)
        Me.txtDistance.Name = "txtDistance"
        Me.txtDistance.ReadOnly = True
        Me.txtDistance.Size = New System.Drawing.Size(100, 20)
        Me.txtDistance.TabIndex = 12
        Me.txtDistance.TabStop = False
        '
        'cmdEdit
        '
        Me.cmdEdit.Enabled = False
        Me.cmdEdit.Location = New System.Drawing.Point(64, 165)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(75, 23)
        Me.cmdEdit.TabIndex = 13
        Me.cmdEdit.Text = "Edit"
        Me.cmdEdit.UseVisualStyleBackColor = True
        '
        'txtExerciseID
        '
        Me.txtExerciseID.Location = New System.Drawing.Point(170, 15)
        Me.txtExerciseID.Name = "txtExerciseID"
        Me.txtExerciseID.ReadOnly = True
        Me.txtExerciseID.Size = New System.Drawing.Size(34, 20)
        Me.txtExerciseID.TabIndex = 14
        Me.txtExerciseID.TabStop = False
        Me.txtExerciseID.Visible = False
        '
        'txtPace
        '
        Me.txtPace.Location = New System.Drawing.Point(64, 139)
        Me.txtPace.Name = "txtPace"
        Me.txtPace.ReadOnly = True
        Me.txtPace.Size = New System.Drawing.Size(100, 20)
        Me.txtPace.TabIndex = 15
        Me.txtPace.TabStop = False
        '
        'txtCourse
        '
        Me.txtCourse.Location = New System.Drawing.Point(64, 90)
        Me.txtCourse.Name = "txtCourse"
        Me.txtCourse.ReadOnly = True
        Me.txtCourse.Size = New System.Drawing.Size(155, 20)
        Me.txtCourse.TabIndex = 16
        Me.txtCourse.TabStop = False
        '
        'SelExGroupBox
        '
        Me.SelExGroupBox.Controls.Add(Me.txtExerciseID)
        Me.SelExGroupBox.Controls.Add(Me.lblPace)
        Me.SelExGroupBox.Controls.Add(Me.lblCourse)
        Me.SelExGroupBox.Controls.Add(Me.lblDistance)
        Me.SelExGroupBox.Controls.Add(Me.lblExerciseTime)
        Me.SelExGroupBox.Controls.Add(Me.lblExerciseType)
        Me.SelExGroupBox.Controls.Add(Me.lblExerciseDate)
        Me.SelExGroupBox.Controls.Add(Me.cmdEdit)
        Me.SelExGroupBox.Controls.Add(Me.txtPace)
        Me.SelExGroupBox.Controls.Add(Me.txtCourse)
        Me.SelExGroupBox.Controls.Add(Me.txtExerciseDate)
        Me.SelExGroupBox.Controls.Add(Me.txtExerciseType)
        Me.SelExGroupBox.Controls.Add(Me.txtExerciseTime)
        Me.SelExGroupBox.Controls.Add(Me.txtDistance)
        Me.SelExGroupBox.Location = New System.Drawing.Point(618, 383)
        Me.SelExGroupBox.Name = "SelExGroupBox"
        Me.SelExGroupBox.Size = New System.Drawing.Size(237, 202)
        Me.SelExGroupBox.TabIndex = 17
        Me.SelExGroupBox.TabStop = False
        Me.SelExGroupBox.Text = "Selected Exercise"
        '
        'lblPace
        '
        Me.lblPace.AutoSize = True
        Me.lblPace.Location = New System.Drawing.Point(23, 146)
        Me.lblPace.Name = "lblPace"
        Me.lblPace.Size = New System.Drawing.Size(35, 13)
        Me.lblPace.TabIndex = 22
        Me.lblPace.Text = "Pace:"
        Me.lblPace.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'lblCourse
        '
        Me.lblCourse.AutoSize = True
        Me.lblCourse.Location = New System.Drawing.Point(15, 97)
        Me.lblCourse.Name = "lblCourse"
        Me.lblCourse.Size = New System.Drawing.Size(43, 13)
        Me.lblCourse.TabIndex = 21
        Me.lblCourse.Text = "Course:"
        Me.lblCourse.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'lblDistance
        '
        Me.lblDistance.AutoSize = True
        Me.lblDistance.Location = New System.Drawing.Point(8, 122)
        Me.lblDistance.Name = "lblDistance"
        Me.lblDistance.Size = New System.Drawing.Size(52, 13)
        Me.lblDistance.TabIndex = 20
        Me.lblDistance.Text = "Distance:"
        Me.lblDistance.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'lblExerciseTime
        '
        Me.lblExerciseTime.AutoSize = True
        Me.lblExerciseTime.Location = New System.Drawing.Point(25, 72)
        Me.lblExerciseTime.Name = "lblExerciseTime"
        Me.lblExerciseTime.Size = New System.Drawing.Size(33, 13)
        Me.lblExerciseTime.TabIndex = 19
        Me.lblExerciseTime.Text = "Time:"
        Me.lblExerciseTime.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'lblExerciseType
        '
        Me.lblExerciseType.AutoSize = True
        Me.lblExerciseType.Location = New System.Drawing.Point(11, 47)
        Me.lblExerciseType.Name = "lblExerciseType"
        Me.lblExerciseType.Size = New System.Drawing.Size(50, 13)
        Me.lblExerciseType.TabIndex = 18
        Me.lblExerciseType.Text = "Exercise:"
        Me.lblExerciseType.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'lblExerciseDate
        '
        Me.lblExerciseDate.AutoSize = True
        Me.lblExerciseDate.Location = New System.Drawing.Point(25, 22)
        Me.lblExerciseDate.Name = "lblExerciseDate"
        Me.lblExerciseDate.Size = New System.Drawing.Size(33, 13)
        Me.lblExerciseDate.TabIndex = 17
        Me.lblExerciseDate.Text = "Date:"
        Me.lblExerciseDate.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'lblExTypeTotals
        '
        Me.lblExTypeTotals.AutoSize = True
        Me.lblExTypeTotals.Location = New System.Drawing.Point(51, 53)
        Me.lblExTypeTotals.Name = "lblExTypeTotals"
        Me.lblExTypeTotals.Size = New System.Drawing.Size(100, 13)
        Me.lblExTypeTotals.TabIndex = 18
        Me.lblExTypeTotals.Text = "Totals For Exercise:"
        '
        'cbExerciseTypes
        '
        Me.cbExerciseTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbExerciseTypes.FormattingEnabled = True
        Me.cbExerciseTypes.Location = New System.Drawing.Point(154, 45)
        Me.cbExerciseTypes.Name = "cbExerciseTypes"
        Me.cbExerciseTypes.Size = New System.Drawing.Size(121, 21)
        Me.cbExerciseTypes.TabIndex = 19
        '
        'cmdSaveExTypeForTotals
        '
        Me.cmdSaveExTypeForTotals.AutoSize = True
        Me.cmdSaveExTypeForTotals.Location = New System.Drawing.Point(283, 53)
        Me.cmdSaveExTypeForTotals.Name = "cmdSaveExTypeForTotals"
        Me.cmdSaveExTypeForTotals.Size = New System.Drawing.Size(32, 13)
        Me.cmdSaveExTypeForTotals.TabIndex = 20
        Me.cmdSaveExTypeForTotals.TabStop = True
        Me.cmdSaveExTypeForTotals.Text = "Save"
        '
        'TotalsGroupBox
        '
        Me.TotalsGroupBox.Controls.Add(Me.lblYearTotals)
        Me.TotalsGroupBox.Controls.Add(Me.lblYearTotHeader)
        Me.TotalsGroupBox.Controls.Add(Me.lblMonthTotals)
        Me.TotalsGroupBox.Controls.Add(Me.lblMonthTotHeader)
        Me.TotalsGroupBox.Location = New System.Drawing.Point(618, 118)
        Me.TotalsGroupBox.Name = "TotalsGroupBox"
        Me.TotalsGroupBox.Size = New System.Drawing.Size(237, 259)
        Me.TotalsGroupBox.TabIndex = 21
        Me.TotalsGroupBox.TabStop = False
        Me.TotalsGroupBox.Text = "Totals"
        '
        'lblYearTotals
        '
        Me.lblYearTotals.AutoSize = True
        Me.lblYearTotals.Location = New System.Drawing.Point(9, 160)
        Me.lblYearTotals.Name = "lblYearTotals"
        Me.lblYearTotals.Size = New System.Drawing.Size(39, 13)
        Me.lblYearTotals.TabIndex = 3
        Me.lblYearTotals.Text = "Label1"
        '
        'lblYearTotHeader
        '
        Me.lblYearTotHeader.AutoSize = True
        Me.lblYearTotHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYearTotHeader.Location = New System.Drawing.Point(7, 135)
        Me.lblYearTotHeader.Name = "lblYearTotHeader"
        Me.lblYearTotHeader.Size = New System.Drawing.Size(101, 20)
        Me.lblYearTotHeader.TabIndex = 2
        Me.lblYearTotHeader.Text = "Year Totals"
        '
        'lblMonthTotals
        '
        Me.lblMonthTotals.AutoSize = True
        Me.lblMonthTotals.Location = New System.Drawing.Point(9, 40)
        Me.lblMonthTotals.Name = "lblMonthTotals"
        Me.lblMonthTotals.Size = New System.Drawing.Size(39, 13)
        Me.lblMonthTotals.TabIndex = 1
        Me.lblMonthTotals.Text = "Label1"
        '
        'lblMonthTotHeader
        '
        Me.lblMonthTotHeader.AutoSize = True
        Me.lblMonthTotHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMonthTotHeader.Location = New System.Drawing.Point(6, 15)
        Me.lblMonthTotHeader.Name = "lblMonthTotHeader"
        Me.lblMonthTotHeader.Size = New System.Drawing.Size(113, 20)
        Me.lblMonthTotHeader.TabIndex = 0
        Me.lblMonthTotHeader.Text = "Month Totals"
        '
        'cmdRpt
        '
        Me.cmdRpt.Location = New System.Drawing.Point(1, 3)
        Me.cmdRpt.Name = "cmdRpt"
        Me.cmdRpt.Size = New System.Drawing.Size(52, 21)
        Me.cmdRpt.TabIndex = 22
        Me.cmdRpt.Text = "Report"
        Me.cmdRpt.UseVisualStyleBackColor = True
        '
        'cmdZedGraph
        '
        Me.cmdZedGraph.Location = New System.Drawing.Point(56, 3)
        Me.cmdZedGraph.Name = "cmdZedGraph"
        Me.cmdZedGraph.Size = New System.Drawing.Size(52, 21)
        Me.cmdZedGraph.TabIndex = 25
        Me.cmdZedGraph.Text = "Graph"
        Me.cmdZedGraph.UseVisualStyleBackColor = True
        '
        'MiscCtrlPanel
        '
        Me.MiscCtrlPanel.Controls.Add(Me.cmdZedGraph)
        Me.MiscCtrlPanel.Controls.Add(Me.cmdRpt)
        Me.MiscCtrlPanel.Controls.Add(Me.cmdSaveExTypeForTotals)
        Me.MiscCtrlPanel.Controls.Add(Me.cbExerciseTypes)
        Me.MiscCtrlPanel.Controls.Add(Me.lblExTypeTotals)
        Me.MiscCtrlPanel.Controls.Add(Me.lblUser)
        Me.MiscCtrlPanel.Controls.Add(Me.cbUser)
        Me.MiscCtrlPanel.Location = New System.Drawing.Point(543, 33)
        Me.MiscCtrlPanel.Name = "MiscCtrlPanel"
        Me.MiscCtrlPanel.Size = New System.Drawing.Size(315, 74)
        Me.MiscCtrlPanel.TabIndex = 26
        '
        'CtrlCalendar1
        '
        Me.CtrlCalendar1.ButtonDistFromLeft = 3
        Me.CtrlCalendar1.ButtonHeight = 75
        Me.CtrlCalendar1.ButtonWidth = 75
        Me.CtrlCalendar1.CalendarBackColor = System.Drawing.Color.Black
        Me.CtrlCalendar1.CalendarDayHeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CtrlCalendar1.CalendarEnabled = False
        Me.CtrlCalendar1.CalendarForeColor = System.Drawing.Color.White
        Me.CtrlCalendar1.CalendarMonthHeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold)
        Me.CtrlCalendar1.CalendarTitle = "Calendar Title"
        Me.CtrlCalendar1.CalendarTitleFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrlCalendar1.CurrentMonthDateColor = System.Drawing.Color.Black
        Me.CtrlCalendar1.CurrentMonthDateFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CtrlCalendar1.FirstYear = 1995
        Me.CtrlCalendar1.LinkDistFromLeft = 3
        Me.CtrlCalendar1.LinkDistFromTop = 15
        Me.CtrlCalendar1.LinkFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.CtrlCalendar1.LinkHeight = 15
        Me.CtrlCalendar1.Location = New System.Drawing.Point(7, 33)
        Me.CtrlCalendar1.Month = 9
        Me.CtrlCalendar1.Name = "CtrlCalendar1"
        Me.CtrlCalendar1.NumberOfYearsInFuture = 25
        Me.CtrlCalendar1.NumLinksOnDate = 3
        Me.CtrlCalendar1.PrevNextMonthDateColor = System.Drawing.Color.Gray
        Me.CtrlCalendar1.PrevNextMonthDateFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.CtrlCalendar1.ShowAbbreviatedDays = False
        Me.CtrlCalendar1.ShowChangeMonthLinks = True
        Me.CtrlCalendar1.ShowTitle = True
        Me.CtrlCalendar1.ShowTitleBar = True
        Me.CtrlCalendar1.Size = New System.Drawing.Size(530, 560)
        Me.CtrlCalendar1.TabIndex = 1
        Me.CtrlCalendar1.Year = 2006
        '
        'frmCalendar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(867, 597)
        Me.Controls.Add(Me.MiscCtrlPanel)
        Me.Controls.Add(Me.CtrlCalendar1)
        Me.Controls.Add(Me.TotalsGroupBox)
        Me.Controls.Add(Me.SelExGroupBox)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmCalendar"
        Me.Text = "Exercise Calendar"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.SelExGroupBox.ResumeLayout(False)
        Me.SelExGroupBox.PerformLayout()
        Me.TotalsGroupBox.ResumeLayout(False)
        Me.TotalsGroupBox.PerformLayout()
        Me.MiscCtrlPanel.ResumeLayout(False)
        Me.MiscCtrlPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbUser As System.Windows.Forms.ComboBox
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddEditUsersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddEditExerciseTypesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddEditWorkoutTypesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddEditEquipmentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddEditCoursesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtExerciseDate As System.Windows.Forms.TextBox
    Friend WithEvents txtExerciseType As System.Windows.Forms.TextBox
    Friend WithEvents txtExerciseTime As System.Windows.Forms.TextBox
    Friend WithEvents txtDistance As System.Windows.Forms.TextBox
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents txtExerciseID As System.Windows.Forms.TextBox
    Friend WithEvents txtPace As System.Windows.Forms.TextBox
    Friend WithEvents txtCourse As System.Windows.Forms.TextBox
    Friend WithEvents SelExGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents lblExerciseDate As System.Windows.Forms.Label
    Friend WithEvents lblPace As System.Windows.Forms.Label
    Friend WithEvents lblCourse As System.Windows.Forms.Label
    Friend WithEvents lblDistance As System.Windows.Forms.Label
    Friend WithEvents lblExerciseTime As System.Windows.Forms.Label
    Friend WithEvents lblExerciseType As System.Windows.Forms.Label
    Friend WithEvents lblExTypeTotals As System.Windows.Forms.Label
    Friend WithEvents cbExerciseTypes As System.Windows.Forms.ComboBox
    Friend WithEvents cmdSaveExTypeForTotals As System.Windows.Forms.LinkLabel
    Friend WithEvents TotalsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents lblMonthTotals As System.Windows.Forms.Label
    Friend WithEvents lblMonthTotHeader As System.Windows.Forms.Label
    Friend WithEvents lblYearTotals As System.Windows.Forms.Label
    Friend WithEvents lblYearTotHeader As System.Windows.Forms.Label
    Friend WithEvents cmdRpt As System.Windows.Forms.Button
    Friend WithEvents UtilitiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserPreferencesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EquipmentReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphicReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaceCalculatorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddWeightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WeightReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackupRestoreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HowDoIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutExerciseLog2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents myToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents CtrlCalendar1 As ExerciseLog2.ctrlCalendar
    Friend WithEvents cmdZedGraph As System.Windows.Forms.Button
    Friend WithEvents MiscCtrlPanel As System.Windows.Forms.Panel
End Class
