<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlCalendar
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Overrides Dispose of Component Method
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Component Designer Methods
    ''' </summary>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> Private Sub _
                InitializeComponent()
        Me.SuspendLayout()
        '
        'ctrlCalendar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF( _
                    6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "ctrlCalendar"
        Me.Size = New System.Drawing.Size(530, 560)
        Me.ResumeLayout(False)

    End Sub

End Class
