<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRaceDetail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRaceDetail))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtCompetitionName = New System.Windows.Forms.TextBox
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.txtState = New System.Windows.Forms.TextBox
        Me.txtCountry = New System.Windows.Forms.TextBox
        Me.txtNumParticipants = New System.Windows.Forms.TextBox
        Me.txtAgeGroup = New System.Windows.Forms.TextBox
        Me.txtAgeGroupPlace = New System.Windows.Forms.TextBox
        Me.txtOverallPlace = New System.Windows.Forms.TextBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lblHeader = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(66, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Competition:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(104, 77)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "City:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(96, 107)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "State:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(85, 137)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Country:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 167)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(117, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Number of Participants:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(70, 197)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Age Group:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(40, 227)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Age Group Place:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(58, 257)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(73, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Overall Place:"
        '
        'txtCompetitionName
        '
        Me.txtCompetitionName.Location = New System.Drawing.Point(137, 40)
        Me.txtCompetitionName.Name = "txtCompetitionName"
        Me.txtCompetitionName.ReadOnly = True
        Me.txtCompetitionName.Size = New System.Drawing.Size(200, 20)
        Me.txtCompetitionName.TabIndex = 8
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(137, 70)
        Me.txtCity.MaxLength = 25
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(132, 20)
        Me.txtCity.TabIndex = 9
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(137, 100)
        Me.txtState.MaxLength = 25
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(132, 20)
        Me.txtState.TabIndex = 10
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(137, 130)
        Me.txtCountry.MaxLength = 25
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(132, 20)
        Me.txtCountry.TabIndex = 11
        '
        'txtNumParticipants
        '
        Me.txtNumParticipants.Location = New System.Drawing.Point(137, 160)
        Me.txtNumParticipants.MaxLength = 6
        Me.txtNumParticipants.Name = "txtNumParticipants"
        Me.txtNumParticipants.Size = New System.Drawing.Size(64, 20)
        Me.txtNumParticipants.TabIndex = 12
        '
        'txtAgeGroup
        '
        Me.txtAgeGroup.Location = New System.Drawing.Point(137, 190)
        Me.txtAgeGroup.MaxLength = 25
        Me.txtAgeGroup.Name = "txtAgeGroup"
        Me.txtAgeGroup.Size = New System.Drawing.Size(132, 20)
        Me.txtAgeGroup.TabIndex = 13
        '
        'txtAgeGroupPlace
        '
        Me.txtAgeGroupPlace.Location = New System.Drawing.Point(137, 220)
        Me.txtAgeGroupPlace.MaxLength = 25
        Me.txtAgeGroupPlace.Name = "txtAgeGroupPlace"
        Me.txtAgeGroupPlace.Size = New System.Drawing.Size(132, 20)
        Me.txtAgeGroupPlace.TabIndex = 14
        '
        'txtOverallPlace
        '
        Me.txtOverallPlace.Location = New System.Drawing.Point(137, 250)
        Me.txtOverallPlace.MaxLength = 25
        Me.txtOverallPlace.Name = "txtOverallPlace"
        Me.txtOverallPlace.Size = New System.Drawing.Size(132, 20)
        Me.txtOverallPlace.TabIndex = 15
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(93, 288)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 16
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(187, 288)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 17
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = True
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(133, 9)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(105, 24)
        Me.lblHeader.TabIndex = 18
        Me.lblHeader.Text = "Race Detail"
        '
        'frmRaceDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(375, 335)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtOverallPlace)
        Me.Controls.Add(Me.txtAgeGroupPlace)
        Me.Controls.Add(Me.txtAgeGroup)
        Me.Controls.Add(Me.txtNumParticipants)
        Me.Controls.Add(Me.txtCountry)
        Me.Controls.Add(Me.txtState)
        Me.Controls.Add(Me.txtCity)
        Me.Controls.Add(Me.txtCompetitionName)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmRaceDetail"
        Me.Text = "Competition Detail"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCompetitionName As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents txtNumParticipants As System.Windows.Forms.TextBox
    Friend WithEvents txtAgeGroup As System.Windows.Forms.TextBox
    Friend WithEvents txtAgeGroupPlace As System.Windows.Forms.TextBox
    Friend WithEvents txtOverallPlace As System.Windows.Forms.TextBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblHeader As System.Windows.Forms.Label
End Class
