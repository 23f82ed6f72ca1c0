<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormEncoder
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.chkEncoderEnabled = New System.Windows.Forms.CheckBox
        Me.lblResolution = New System.Windows.Forms.Label
        Me.tbResolution = New System.Windows.Forms.TextBox
        Me.lblResolutionUnits = New System.Windows.Forms.Label
        Me.chkDeadBand = New System.Windows.Forms.CheckBox
        Me.tbDeadBand = New System.Windows.Forms.TextBox
        Me.lblDeadBandUnits = New System.Windows.Forms.Label
        Me.chkStall = New System.Windows.Forms.CheckBox
        Me.tbStallHunts = New System.Windows.Forms.TextBox
        Me.lblStallHuntsUnits = New System.Windows.Forms.Label
        Me.lblPriority = New System.Windows.Forms.Label
        Me.cmbPriority = New System.Windows.Forms.ComboBox
        Me.lblDestination = New System.Windows.Forms.Label
        Me.cmbDestinationLabel = New System.Windows.Forms.ComboBox
        Me.lblLabel = New System.Windows.Forms.Label
        Me.tbLabel = New System.Windows.Forms.TextBox
        Me.lblComment = New System.Windows.Forms.Label
        Me.tbComment = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'chkEncoderEnabled
        '
        Me.chkEncoderEnabled.AutoSize = True
        Me.chkEncoderEnabled.Location = New System.Drawing.Point(12, 12)
        Me.chkEncoderEnabled.Name = "chkEncoderEnabled"
        Me.chkEncoderEnabled.Size = New System.Drawing.Size(100, 17)
        Me.chkEncoderEnabled.TabIndex = 0
        Me.chkEncoderEnabled.Text = "Encoder Enabled"
        Me.chkEncoderEnabled.UseVisualStyleBackColor = True
        '
        'lblResolution
        '
        Me.lblResolution.AutoSize = True
        Me.lblResolution.Location = New System.Drawing.Point(12, 41)
        Me.lblResolution.Name = "lblResolution"
        Me.lblResolution.Size = New System.Drawing.Size(60, 13)
        Me.lblResolution.TabIndex = 1
        Me.lblResolution.Text = "Resolution"
        '
        'tbResolution
        '
        Me.tbResolution.Location = New System.Drawing.Point(120, 38)
        Me.tbResolution.Name = "tbResolution"
        Me.tbResolution.Size = New System.Drawing.Size(80, 20)
        Me.tbResolution.TabIndex = 2
        '
        'lblResolutionUnits
        '
        Me.lblResolutionUnits.AutoSize = True
        Me.lblResolutionUnits.Location = New System.Drawing.Point(206, 41)
        Me.lblResolutionUnits.Name = "lblResolutionUnits"
        Me.lblResolutionUnits.Size = New System.Drawing.Size(40, 13)
        Me.lblResolutionUnits.TabIndex = 3
        Me.lblResolutionUnits.Text = "cpr"
        '
        'chkDeadBand
        '
        Me.chkDeadBand.AutoSize = True
        Me.chkDeadBand.Location = New System.Drawing.Point(12, 66)
        Me.chkDeadBand.Name = "chkDeadBand"
        Me.chkDeadBand.Size = New System.Drawing.Size(80, 17)
        Me.chkDeadBand.TabIndex = 4
        Me.chkDeadBand.Text = "Dead Band"
        Me.chkDeadBand.UseVisualStyleBackColor = True
        '
        'tbDeadBand
        '
        Me.tbDeadBand.Location = New System.Drawing.Point(120, 64)
        Me.tbDeadBand.Name = "tbDeadBand"
        Me.tbDeadBand.Size = New System.Drawing.Size(80, 20)
        Me.tbDeadBand.TabIndex = 5
        '
        'lblDeadBandUnits
        '
        Me.lblDeadBandUnits.AutoSize = True
        Me.lblDeadBandUnits.Location = New System.Drawing.Point(206, 67)
        Me.lblDeadBandUnits.Name = "lblDeadBandUnits"
        Me.lblDeadBandUnits.Size = New System.Drawing.Size(40, 13)
        Me.lblDeadBandUnits.TabIndex = 6
        Me.lblDeadBandUnits.Text = "in"
        '
        'chkStall
        '
        Me.chkStall.AutoSize = True
        Me.chkStall.Location = New System.Drawing.Point(12, 92)
        Me.chkStall.Name = "chkStall"
        Me.chkStall.Size = New System.Drawing.Size(100, 17)
        Me.chkStall.TabIndex = 7
        Me.chkStall.Text = "Stall Detection"
        Me.chkStall.UseVisualStyleBackColor = True
        '
        'tbStallHunts
        '
        Me.tbStallHunts.Location = New System.Drawing.Point(120, 90)
        Me.tbStallHunts.Name = "tbStallHunts"
        Me.tbStallHunts.Size = New System.Drawing.Size(80, 20)
        Me.tbStallHunts.TabIndex = 8
        '
        'lblStallHuntsUnits
        '
        Me.lblStallHuntsUnits.AutoSize = True
        Me.lblStallHuntsUnits.Location = New System.Drawing.Point(206, 93)
        Me.lblStallHuntsUnits.Name = "lblStallHuntsUnits"
        Me.lblStallHuntsUnits.Size = New System.Drawing.Size(40, 13)
        Me.lblStallHuntsUnits.TabIndex = 9
        Me.lblStallHuntsUnits.Text = "attempts"
        '
        'lblPriority
        '
        Me.lblPriority.AutoSize = True
        Me.lblPriority.Location = New System.Drawing.Point(12, 119)
        Me.lblPriority.Name = "lblPriority"
        Me.lblPriority.Size = New System.Drawing.Size(60, 13)
        Me.lblPriority.TabIndex = 10
        Me.lblPriority.Text = "Stall Interrupt"
        '
        'cmbPriority
        '
        Me.cmbPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPriority.FormattingEnabled = True
        Me.cmbPriority.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "Off"})
        Me.cmbPriority.Location = New System.Drawing.Point(120, 116)
        Me.cmbPriority.Name = "cmbPriority"
        Me.cmbPriority.Size = New System.Drawing.Size(80, 21)
        Me.cmbPriority.TabIndex = 11
        '
        'lblDestination
        '
        Me.lblDestination.AutoSize = True
        Me.lblDestination.Location = New System.Drawing.Point(12, 145)
        Me.lblDestination.Name = "lblDestination"
        Me.lblDestination.Size = New System.Drawing.Size(60, 13)
        Me.lblDestination.TabIndex = 12
        Me.lblDestination.Text = "Go To Label"
        '
        'cmbDestinationLabel
        '
        Me.cmbDestinationLabel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDestinationLabel.FormattingEnabled = True
        Me.cmbDestinationLabel.Location = New System.Drawing.Point(120, 142)
        Me.cmbDestinationLabel.Name = "cmbDestinationLabel"
        Me.cmbDestinationLabel.Size = New System.Drawing.Size(80, 21)
        Me.cmbDestinationLabel.TabIndex = 13
        '
        'lblLabel
        '
        Me.lblLabel.AutoSize = True
        Me.lblLabel.Location = New System.Drawing.Point(12, 171)
        Me.lblLabel.Name = "lblLabel"
        Me.lblLabel.Size = New System.Drawing.Size(60, 13)
        Me.lblLabel.TabIndex = 14
        Me.lblLabel.Text = "Label"
        '
        'tbLabel
        '
        Me.tbLabel.Location = New System.Drawing.Point(120, 168)
        Me.tbLabel.MaxLength = 10
        Me.tbLabel.Name = "tbLabel"
        Me.tbLabel.Size = New System.Drawing.Size(80, 20)
        Me.tbLabel.TabIndex = 15
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.Location = New System.Drawing.Point(12, 197)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(60, 13)
        Me.lblComment.TabIndex = 16
        Me.lblComment.Text = "Comment"
        '
        'tbComment
        '
        Me.tbComment.Location = New System.Drawing.Point(120, 194)
        Me.tbComment.MaxLength = 30
        Me.tbComment.Name = "tbComment"
        Me.tbComment.Size = New System.Drawing.Size(150, 20)
        Me.tbComment.TabIndex = 17
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(114, 228)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 18
        Me.btnOK.Text = "Insert"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(195, 228)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 19
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'FormEncoder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(300, 263)
        Me.Controls.Add(Me.chkEncoderEnabled)
        Me.Controls.Add(Me.lblResolution)
        Me.Controls.Add(Me.tbResolution)
        Me.Controls.Add(Me.lblResolutionUnits)
        Me.Controls.Add(Me.chkDeadBand)
        Me.Controls.Add(Me.tbDeadBand)
        Me.Controls.Add(Me.lblDeadBandUnits)
        Me.Controls.Add(Me.chkStall)
        Me.Controls.Add(Me.tbStallHunts)
        Me.Controls.Add(Me.lblStallHuntsUnits)
        Me.Controls.Add(Me.lblPriority)
        Me.Controls.Add(Me.cmbPriority)
        Me.Controls.Add(Me.lblDestination)
        Me.Controls.Add(Me.cmbDestinationLabel)
        Me.Controls.Add(Me.lblLabel)
        Me.Controls.Add(Me.tbLabel)
        Me.Controls.Add(Me.lblComment)
        Me.Controls.Add(Me.tbComment)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormEncoder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Encoder"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkEncoderEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents lblResolution As System.Windows.Forms.Label
    Friend WithEvents tbResolution As System.Windows.Forms.TextBox
    Friend WithEvents lblResolutionUnits As System.Windows.Forms.Label
    Friend WithEvents chkDeadBand As System.Windows.Forms.CheckBox
    Friend WithEvents tbDeadBand As System.Windows.Forms.TextBox
    Friend WithEvents lblDeadBandUnits As System.Windows.Forms.Label
    Friend WithEvents chkStall As System.Windows.Forms.CheckBox
    Friend WithEvents tbStallHunts As System.Windows.Forms.TextBox
    Friend WithEvents lblStallHuntsUnits As System.Windows.Forms.Label
    Friend WithEvents lblPriority As System.Windows.Forms.Label
    Friend WithEvents cmbPriority As System.Windows.Forms.ComboBox
    Friend WithEvents lblDestination As System.Windows.Forms.Label
    Friend WithEvents cmbDestinationLabel As System.Windows.Forms.ComboBox
    Friend WithEvents lblLabel As System.Windows.Forms.Label
    Friend WithEvents tbLabel As System.Windows.Forms.TextBox
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents tbComment As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
