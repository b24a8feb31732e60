<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPaceCalc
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPaceCalc))
        Me.CtrlPaceCalc1 = New ExerciseLog2.ctrlPaceCalc()
        Me.SuspendLayout()
        '
        'CtrlPaceCalc1
        '
        Me.CtrlPaceCalc1.Location = New System.Drawing.Point(-2, -1)
        Me.CtrlPaceCalc1.Name = "CtrlPaceCalc1"
        Me.CtrlPaceCalc1.Size = New System.Drawing.Size(312, 214)
        Me.CtrlPaceCalc1.TabIndex = 0
        '
        'frmPaceCalc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(308, 217)
        Me.Controls.Add(Me.CtrlPaceCalc1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmPaceCalc"
        Me.Text = "Pace Calculator"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrlPaceCalc1 As ctrlPaceCalc
End Class
