<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWeight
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWeight))
        Me.lblWeightDate = New System.Windows.Forms.Label
        Me.dtpickWeightDate = New System.Windows.Forms.DateTimePicker
        Me.lblPounds = New System.Windows.Forms.Label
        Me.txtPounds = New System.Windows.Forms.TextBox
        Me.lblKilograms = New System.Windows.Forms.Label
        Me.txtKilograms = New System.Windows.Forms.TextBox
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.lblErrorMsg = New System.Windows.Forms.Label
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblWeightDate
        '
        Me.lblWeightDate.AutoSize = True
        Me.lblWeightDate.Location = New System.Drawing.Point(26, 27)
        Me.lblWeightDate.Name = "lblWeightDate"
        Me.lblWeightDate.Size = New System.Drawing.Size(70, 13)
        Me.lblWeightDate.TabIndex = 0
        Me.lblWeightDate.Text = "Weight Date:"
        '
        'dtpickWeightDate
        '
        Me.dtpickWeightDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpickWeightDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpickWeightDate.Location = New System.Drawing.Point(100, 20)
        Me.dtpickWeightDate.Name = "dtpickWeightDate"
        Me.dtpickWeightDate.Size = New System.Drawing.Size(96, 20)
        Me.dtpickWeightDate.TabIndex = 1
        Me.dtpickWeightDate.TabStop = False
        '
        'lblPounds
        '
        Me.lblPounds.AutoSize = True
        Me.lblPounds.Location = New System.Drawing.Point(50, 57)
        Me.lblPounds.Name = "lblPounds"
        Me.lblPounds.Size = New System.Drawing.Size(46, 13)
        Me.lblPounds.TabIndex = 2
        Me.lblPounds.Text = "Pounds:"
        '
        'txtPounds
        '
        Me.txtPounds.Location = New System.Drawing.Point(100, 50)
        Me.txtPounds.Name = "txtPounds"
        Me.txtPounds.Size = New System.Drawing.Size(100, 20)
        Me.txtPounds.TabIndex = 3
        '
        'lblKilograms
        '
        Me.lblKilograms.AutoSize = True
        Me.lblKilograms.Location = New System.Drawing.Point(41, 87)
        Me.lblKilograms.Name = "lblKilograms"
        Me.lblKilograms.Size = New System.Drawing.Size(55, 13)
        Me.lblKilograms.TabIndex = 4
        Me.lblKilograms.Text = "Kilograms:"
        '
        'txtKilograms
        '
        Me.txtKilograms.Location = New System.Drawing.Point(100, 80)
        Me.txtKilograms.Name = "txtKilograms"
        Me.txtKilograms.Size = New System.Drawing.Size(100, 20)
        Me.txtKilograms.TabIndex = 5
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(54, 111)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 6
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(135, 111)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(75, 23)
        Me.cmdDelete.TabIndex = 7
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        Me.cmdDelete.Visible = False
        '
        'lblErrorMsg
        '
        Me.lblErrorMsg.AutoSize = True
        Me.lblErrorMsg.ForeColor = System.Drawing.Color.Red
        Me.lblErrorMsg.Location = New System.Drawing.Point(12, 150)
        Me.lblErrorMsg.Name = "lblErrorMsg"
        Me.lblErrorMsg.Size = New System.Drawing.Size(28, 13)
        Me.lblErrorMsg.TabIndex = 8
        Me.lblErrorMsg.Text = "error"
        '
        'frmWeight
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(294, 172)
        Me.Controls.Add(Me.lblErrorMsg)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtKilograms)
        Me.Controls.Add(Me.lblKilograms)
        Me.Controls.Add(Me.txtPounds)
        Me.Controls.Add(Me.lblPounds)
        Me.Controls.Add(Me.dtpickWeightDate)
        Me.Controls.Add(Me.lblWeightDate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmWeight"
        Me.Text = "Add / Edit Weight"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblWeightDate As System.Windows.Forms.Label
    Friend WithEvents dtpickWeightDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblPounds As System.Windows.Forms.Label
    Friend WithEvents txtPounds As System.Windows.Forms.TextBox
    Friend WithEvents lblKilograms As System.Windows.Forms.Label
    Friend WithEvents txtKilograms As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblErrorMsg As System.Windows.Forms.Label
End Class
