<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormEncoderBLDC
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
        'lblLabel
        '
        Me.lblLabel.AutoSize = True
        Me.lblLabel.Location = New System.Drawing.Point(12, 67)
        Me.lblLabel.Name = "lblLabel"
        Me.lblLabel.Size = New System.Drawing.Size(60, 13)
        Me.lblLabel.TabIndex = 4
        Me.lblLabel.Text = "Label"
        '
        'tbLabel
        '
        Me.tbLabel.Location = New System.Drawing.Point(120, 64)
        Me.tbLabel.MaxLength = 10
        Me.tbLabel.Name = "tbLabel"
        Me.tbLabel.Size = New System.Drawing.Size(80, 20)
        Me.tbLabel.TabIndex = 5
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.Location = New System.Drawing.Point(12, 93)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(60, 13)
        Me.lblComment.TabIndex = 6
        Me.lblComment.Text = "Comment"
        '
        'tbComment
        '
        Me.tbComment.Location = New System.Drawing.Point(120, 90)
        Me.tbComment.MaxLength = 30
        Me.tbComment.Name = "tbComment"
        Me.tbComment.Size = New System.Drawing.Size(150, 20)
        Me.tbComment.TabIndex = 7
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(114, 124)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "Insert"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(195, 124)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'FormEncoderBLDC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(300, 159)
        Me.Controls.Add(Me.chkEncoderEnabled)
        Me.Controls.Add(Me.lblResolution)
        Me.Controls.Add(Me.tbResolution)
        Me.Controls.Add(Me.lblResolutionUnits)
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
        Me.Name = "FormEncoderBLDC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Encoder"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkEncoderEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents lblResolution As System.Windows.Forms.Label
    Friend WithEvents tbResolution As System.Windows.Forms.TextBox
    Friend WithEvents lblResolutionUnits As System.Windows.Forms.Label
    Friend WithEvents lblLabel As System.Windows.Forms.Label
    Friend WithEvents tbLabel As System.Windows.Forms.TextBox
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents tbComment As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
