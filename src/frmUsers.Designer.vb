<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUsers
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUsers))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabAddUser = New System.Windows.Forms.TabPage
        Me.cbWeightUnits = New System.Windows.Forms.ComboBox
        Me.lblWeightUnits = New System.Windows.Forms.Label
        Me.cmdInsertUser = New System.Windows.Forms.Button
        Me.cbDistanceUnits = New System.Windows.Forms.ComboBox
        Me.lblDistanceUnits = New System.Windows.Forms.Label
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.lblUserName = New System.Windows.Forms.Label
        Me.tabEditUser = New System.Windows.Forms.TabPage
        Me.cmdDown = New System.Windows.Forms.Button
        Me.cmdUp = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dgvUsers = New System.Windows.Forms.DataGridView
        Me.cmdUpdate = New System.Windows.Forms.Button
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.myToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.tabAddUser.SuspendLayout()
        Me.tabEditUser.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabAddUser)
        Me.TabControl1.Controls.Add(Me.tabEditUser)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(492, 268)
        Me.TabControl1.TabIndex = 3
        '
        'tabAddUser
        '
        Me.tabAddUser.Controls.Add(Me.cbWeightUnits)
        Me.tabAddUser.Controls.Add(Me.lblWeightUnits)
        Me.tabAddUser.Controls.Add(Me.cmdInsertUser)
        Me.tabAddUser.Controls.Add(Me.cbDistanceUnits)
        Me.tabAddUser.Controls.Add(Me.lblDistanceUnits)
        Me.tabAddUser.Controls.Add(Me.txtUserName)
        Me.tabAddUser.Controls.Add(Me.lblUserName)
        Me.tabAddUser.Location = New System.Drawing.Point(4, 22)
        Me.tabAddUser.Name = "tabAddUser"
        Me.tabAddUser.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAddUser.Size = New System.Drawing.Size(484, 242)
        Me.tabAddUser.TabIndex = 0
        Me.tabAddUser.Text = "Add User"
        '
        'cbWeightUnits
        '
        Me.cbWeightUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbWeightUnits.FormattingEnabled = True
        Me.cbWeightUnits.Items.AddRange(New Object() {"Pounds", "Kilograms"})
        Me.cbWeightUnits.Location = New System.Drawing.Point(93, 63)
        Me.cbWeightUnits.Name = "cbWeightUnits"
        Me.cbWeightUnits.Size = New System.Drawing.Size(121, 21)
        Me.cbWeightUnits.TabIndex = 3
        '
        'lblWeightUnits
        '
        Me.lblWeightUnits.AutoSize = True
        Me.lblWeightUnits.Location = New System.Drawing.Point(20, 71)
        Me.lblWeightUnits.Name = "lblWeightUnits"
        Me.lblWeightUnits.Size = New System.Drawing.Size(71, 13)
        Me.lblWeightUnits.TabIndex = 7
        Me.lblWeightUnits.Text = "Weight Units:"
        '
        'cmdInsertUser
        '
        Me.cmdInsertUser.Location = New System.Drawing.Point(93, 99)
        Me.cmdInsertUser.Name = "cmdInsertUser"
        Me.cmdInsertUser.Size = New System.Drawing.Size(75, 23)
        Me.cmdInsertUser.TabIndex = 4
        Me.cmdInsertUser.Text = "Insert User"
        '
        'cbDistanceUnits
        '
        Me.cbDistanceUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDistanceUnits.FormattingEnabled = True
        Me.cbDistanceUnits.Items.AddRange(New Object() {"Miles", "Kilometers"})
        Me.cbDistanceUnits.Location = New System.Drawing.Point(93, 37)
        Me.cbDistanceUnits.Name = "cbDistanceUnits"
        Me.cbDistanceUnits.Size = New System.Drawing.Size(121, 21)
        Me.cbDistanceUnits.TabIndex = 2
        '
        'lblDistanceUnits
        '
        Me.lblDistanceUnits.AutoSize = True
        Me.lblDistanceUnits.Location = New System.Drawing.Point(12, 45)
        Me.lblDistanceUnits.Name = "lblDistanceUnits"
        Me.lblDistanceUnits.Size = New System.Drawing.Size(79, 13)
        Me.lblDistanceUnits.TabIndex = 2
        Me.lblDistanceUnits.Text = "Distance Units:"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(93, 11)
        Me.txtUserName.MaxLength = 25
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(100, 20)
        Me.txtUserName.TabIndex = 1
        '
        'lblUserName
        '
        Me.lblUserName.AutoSize = True
        Me.lblUserName.Location = New System.Drawing.Point(28, 18)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(63, 13)
        Me.lblUserName.TabIndex = 0
        Me.lblUserName.Text = "User Name:"
        '
        'tabEditUser
        '
        Me.tabEditUser.Controls.Add(Me.cmdDown)
        Me.tabEditUser.Controls.Add(Me.cmdUp)
        Me.tabEditUser.Controls.Add(Me.Panel1)
        Me.tabEditUser.Controls.Add(Me.cmdUpdate)
        Me.tabEditUser.Location = New System.Drawing.Point(4, 22)
        Me.tabEditUser.Name = "tabEditUser"
        Me.tabEditUser.Padding = New System.Windows.Forms.Padding(3)
        Me.tabEditUser.Size = New System.Drawing.Size(484, 242)
        Me.tabEditUser.TabIndex = 1
        Me.tabEditUser.Text = "Edit Users"
        '
        'cmdDown
        '
        Me.cmdDown.Location = New System.Drawing.Point(425, 96)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.Size = New System.Drawing.Size(50, 22)
        Me.cmdDown.TabIndex = 5
        Me.cmdDown.Text = "Down"
        Me.cmdDown.UseVisualStyleBackColor = True
        '
        'cmdUp
        '
        Me.cmdUp.Location = New System.Drawing.Point(425, 68)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.Size = New System.Drawing.Size(50, 22)
        Me.cmdUp.TabIndex = 4
        Me.cmdUp.Text = "Up"
        Me.cmdUp.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dgvUsers)
        Me.Panel1.Location = New System.Drawing.Point(6, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(413, 194)
        Me.Panel1.TabIndex = 2
        '
        'dgvUsers
        '
        Me.dgvUsers.AllowUserToAddRows = False
        Me.dgvUsers.AllowUserToDeleteRows = False
        Me.dgvUsers.Location = New System.Drawing.Point(4, 4)
        Me.dgvUsers.Name = "dgvUsers"
        Me.dgvUsers.Size = New System.Drawing.Size(358, 187)
        Me.dgvUsers.TabIndex = 0
        Me.dgvUsers.Text = "DataGridView1"
        '
        'cmdUpdate
        '
        Me.cmdUpdate.Location = New System.Drawing.Point(163, 206)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(75, 23)
        Me.cmdUpdate.TabIndex = 1
        Me.cmdUpdate.Text = "Update"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmUsers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(517, 291)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmUsers"
        Me.Text = "Add / Edit Users"
        Me.TabControl1.ResumeLayout(False)
        Me.tabAddUser.ResumeLayout(False)
        Me.tabAddUser.PerformLayout()
        Me.tabEditUser.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgvUsers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabAddUser As System.Windows.Forms.TabPage
    Friend WithEvents tabEditUser As System.Windows.Forms.TabPage
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblDistanceUnits As System.Windows.Forms.Label
    Friend WithEvents cbDistanceUnits As System.Windows.Forms.ComboBox
    Friend WithEvents cmdInsertUser As System.Windows.Forms.Button
    Friend WithEvents cmdUpdate As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dgvUsers As System.Windows.Forms.DataGridView
    Friend WithEvents cmdUp As System.Windows.Forms.Button
    Friend WithEvents cmdDown As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents cbWeightUnits As System.Windows.Forms.ComboBox
    Friend WithEvents lblWeightUnits As System.Windows.Forms.Label
    Friend WithEvents myToolTip As System.Windows.Forms.ToolTip
End Class
