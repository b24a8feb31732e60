<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEquipment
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEquipment))
        Me.lblExerciseType = New System.Windows.Forms.Label()
        Me.cbExerciseType = New System.Windows.Forms.ComboBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabAddEquipment = New System.Windows.Forms.TabPage()
        Me.tabEditEquipment = New System.Windows.Forms.TabPage()
        Me.lblMake = New System.Windows.Forms.Label()
        Me.txtMake = New System.Windows.Forms.TextBox()
        Me.lblModel = New System.Windows.Forms.Label()
        Me.txtModel = New System.Windows.Forms.TextBox()
        Me.lblType = New System.Windows.Forms.Label()
        Me.txtType = New System.Windows.Forms.TextBox()
        Me.lblCost = New System.Windows.Forms.Label()
        Me.txtCost = New System.Windows.Forms.TextBox()
        Me.lblPurchaseDate = New System.Windows.Forms.Label()
        Me.dtpickPurchaseDate = New System.Windows.Forms.DateTimePicker()
        Me.cmdInsert = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dgvEquipment = New System.Windows.Forms.DataGridView()
        Me.cmdUp = New System.Windows.Forms.Button()
        Me.cmdDown = New System.Windows.Forms.Button()
        Me.cmdUpdate = New System.Windows.Forms.Button()
        CType(Me.dgvEquipment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblExerciseType
        '
        Me.lblExerciseType.AutoSize = True
        Me.lblExerciseType.Location = New System.Drawing.Point(12, 17)
        Me.lblExerciseType.Text = "Exercise:"
        Me.lblExerciseType.Name = "lblExerciseType"
        '
        'cbExerciseType
        '
        Me.cbExerciseType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbExerciseType.Location = New System.Drawing.Point(68, 9)
        Me.cbExerciseType.Size = New System.Drawing.Size(121, 21)
        Me.cbExerciseType.TabIndex = 0
        Me.cbExerciseType.Name = "cbExerciseType"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabAddEquipment)
        Me.TabControl1.Controls.Add(Me.tabEditEquipment)
        Me.TabControl1.Location = New System.Drawing.Point(15, 52)
        Me.TabControl1.Size = New System.Drawing.Size(560, 280)
        Me.TabControl1.TabIndex = 1
        Me.TabControl1.Name = "TabControl1"
        '
        'tabAddEquipment
        '
        Me.tabAddEquipment.Controls.Add(Me.lblMake)
        Me.tabAddEquipment.Controls.Add(Me.txtMake)
        Me.tabAddEquipment.Controls.Add(Me.lblModel)
        Me.tabAddEquipment.Controls.Add(Me.txtModel)
        Me.tabAddEquipment.Controls.Add(Me.lblType)
        Me.tabAddEquipment.Controls.Add(Me.txtType)
        Me.tabAddEquipment.Controls.Add(Me.lblCost)
        Me.tabAddEquipment.Controls.Add(Me.txtCost)
        Me.tabAddEquipment.Controls.Add(Me.lblPurchaseDate)
        Me.tabAddEquipment.Controls.Add(Me.dtpickPurchaseDate)
        Me.tabAddEquipment.Controls.Add(Me.cmdInsert)
        Me.tabAddEquipment.Location = New System.Drawing.Point(4, 22)
        Me.tabAddEquipment.Size = New System.Drawing.Size(552, 254)
        Me.tabAddEquipment.Text = "Add Equipment"
        Me.tabAddEquipment.UseVisualStyleBackColor = True
        Me.tabAddEquipment.Name = "tabAddEquipment"
        '
        'tabEditEquipment
        '
        Me.tabEditEquipment.Controls.Add(Me.Panel1)
        Me.tabEditEquipment.Controls.Add(Me.cmdUp)
        Me.tabEditEquipment.Controls.Add(Me.cmdDown)
        Me.tabEditEquipment.Controls.Add(Me.cmdUpdate)
        Me.tabEditEquipment.Location = New System.Drawing.Point(4, 22)
        Me.tabEditEquipment.Size = New System.Drawing.Size(552, 254)
        Me.tabEditEquipment.Text = "Edit Equipment"
        Me.tabEditEquipment.UseVisualStyleBackColor = True
        Me.tabEditEquipment.Name = "tabEditEquipment"
        '
        'lblMake
        '
        Me.lblMake.AutoSize = True
        Me.lblMake.Location = New System.Drawing.Point(19, 23)
        Me.lblMake.Text = "Make:"
        Me.lblMake.Name = "lblMake"
        '
        'txtMake
        '
        Me.txtMake.Location = New System.Drawing.Point(110, 20)
        Me.txtMake.MaxLength = 40
        Me.txtMake.Size = New System.Drawing.Size(162, 20)
        Me.txtMake.TabIndex = 0
        Me.txtMake.Name = "txtMake"
        '
        'lblModel
        '
        Me.lblModel.AutoSize = True
        Me.lblModel.Location = New System.Drawing.Point(19, 53)
        Me.lblModel.Text = "Model:"
        Me.lblModel.Name = "lblModel"
        '
        'txtModel
        '
        Me.txtModel.Location = New System.Drawing.Point(110, 50)
        Me.txtModel.MaxLength = 40
        Me.txtModel.Size = New System.Drawing.Size(162, 20)
        Me.txtModel.TabIndex = 1
        Me.txtModel.Name = "txtModel"
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Location = New System.Drawing.Point(19, 83)
        Me.lblType.Text = "Type:"
        Me.lblType.Name = "lblType"
        '
        'txtType
        '
        Me.txtType.Location = New System.Drawing.Point(110, 80)
        Me.txtType.MaxLength = 40
        Me.txtType.Size = New System.Drawing.Size(162, 20)
        Me.txtType.TabIndex = 2
        Me.txtType.Name = "txtType"
        '
        'lblCost
        '
        Me.lblCost.AutoSize = True
        Me.lblCost.Location = New System.Drawing.Point(19, 113)
        Me.lblCost.Text = "Cost:"
        Me.lblCost.Name = "lblCost"
        '
        'txtCost
        '
        Me.txtCost.Location = New System.Drawing.Point(110, 110)
        Me.txtCost.MaxLength = 40
        Me.txtCost.Size = New System.Drawing.Size(162, 20)
        Me.txtCost.TabIndex = 3
        Me.txtCost.Name = "txtCost"
        '
        'lblPurchaseDate
        '
        Me.lblPurchaseDate.AutoSize = True
        Me.lblPurchaseDate.Location = New System.Drawing.Point(19, 143)
        Me.lblPurchaseDate.Text = "Purchase Date:"
        Me.lblPurchaseDate.Name = "lblPurchaseDate"
        '
        'dtpickPurchaseDate
        '
        Me.dtpickPurchaseDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpickPurchaseDate.Location = New System.Drawing.Point(110, 140)
        Me.dtpickPurchaseDate.Size = New System.Drawing.Size(162, 20)
        Me.dtpickPurchaseDate.TabIndex = 4
        Me.dtpickPurchaseDate.Name = "dtpickPurchaseDate"
        '
        'cmdInsert
        '
        Me.cmdInsert.Location = New System.Drawing.Point(110, 180)
        Me.cmdInsert.Size = New System.Drawing.Size(75, 23)
        Me.cmdInsert.TabIndex = 5
        Me.cmdInsert.Text = "Save"
        Me.cmdInsert.UseVisualStyleBackColor = True
        Me.cmdInsert.Name = "cmdInsert"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dgvEquipment)
        Me.Panel1.Location = New System.Drawing.Point(8, 8)
        Me.Panel1.Size = New System.Drawing.Size(450, 200)
        Me.Panel1.TabIndex = 0
        Me.Panel1.Name = "Panel1"
        '
        'dgvEquipment
        '
        Me.dgvEquipment.AllowUserToAddRows = False
        Me.dgvEquipment.AllowUserToDeleteRows = False
        Me.dgvEquipment.Location = New System.Drawing.Point(3, 3)
        Me.dgvEquipment.Size = New System.Drawing.Size(440, 190)
        Me.dgvEquipment.TabIndex = 0
        Me.dgvEquipment.Name = "dgvEquipment"
        '
        'cmdUp
        '
        Me.cmdUp.Location = New System.Drawing.Point(468, 58)
        Me.cmdUp.Size = New System.Drawing.Size(75, 23)
        Me.cmdUp.TabIndex = 1
        Me.cmdUp.Text = "Up"
        Me.cmdUp.UseVisualStyleBackColor = True
        Me.cmdUp.Name = "cmdUp"
        '
        'cmdDown
        '
        Me.cmdDown.Location = New System.Drawing.Point(468, 87)
        Me.cmdDown.Size = New System.Drawing.Size(75, 23)
        Me.cmdDown.TabIndex = 2
        Me.cmdDown.Text = "Down"
        Me.cmdDown.UseVisualStyleBackColor = True
        Me.cmdDown.Name = "cmdDown"
        '
        'cmdUpdate
        '
        Me.cmdUpdate.Location = New System.Drawing.Point(190, 218)
        Me.cmdUpdate.Size = New System.Drawing.Size(75, 23)
        Me.cmdUpdate.TabIndex = 3
        Me.cmdUpdate.Text = "Save"
        Me.cmdUpdate.UseVisualStyleBackColor = True
        Me.cmdUpdate.Name = "cmdUpdate"
        '
        'frmEquipment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(590, 345)
        Me.Controls.Add(Me.lblExerciseType)
        Me.Controls.Add(Me.cbExerciseType)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmEquipment"
        Me.Text = "Add / Edit Equipment"
        CType(Me.dgvEquipment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblExerciseType As System.Windows.Forms.Label
    Friend WithEvents cbExerciseType As System.Windows.Forms.ComboBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabAddEquipment As System.Windows.Forms.TabPage
    Friend WithEvents tabEditEquipment As System.Windows.Forms.TabPage
    Friend WithEvents lblMake As System.Windows.Forms.Label
    Friend WithEvents txtMake As System.Windows.Forms.TextBox
    Friend WithEvents lblModel As System.Windows.Forms.Label
    Friend WithEvents txtModel As System.Windows.Forms.TextBox
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents lblCost As System.Windows.Forms.Label
    Friend WithEvents txtCost As System.Windows.Forms.TextBox
    Friend WithEvents lblPurchaseDate As System.Windows.Forms.Label
    Friend WithEvents dtpickPurchaseDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdInsert As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dgvEquipment As System.Windows.Forms.DataGridView
    Friend WithEvents cmdUp As System.Windows.Forms.Button
    Friend WithEvents cmdDown As System.Windows.Forms.Button
    Friend WithEvents cmdUpdate As System.Windows.Forms.Button
End Class
