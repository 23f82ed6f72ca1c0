<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormProgrammableStop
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
        Me.lblStepMode = New System.Windows.Forms.Label
        Me.cmbStepMode = New System.Windows.Forms.ComboBox
        Me.lblEndSpeed = New System.Windows.Forms.Label
        Me.tbEndSpeed = New System.Windows.Forms.TextBox
        Me.lblEndSpeedUnits = New System.Windows.Forms.Label
        Me.lblDecelRate = New System.Windows.Forms.Label
        Me.tbDecelRate = New System.Windows.Forms.TextBox
        Me.lblDecelRateUnits = New System.Windows.Forms.Label
        Me.lblDecelBoost = New System.Windows.Forms.Label
        Me.cmbDecelBoost = New System.Windows.Forms.ComboBox
        Me.lblDecelCurrent = New System.Windows.Forms.Label
        Me.tbDecelCurrent = New System.Windows.Forms.TextBox
        Me.lblDecelCurrentUnits = New System.Windows.Forms.Label
        Me.lblHoldCurrent = New System.Windows.Forms.Label
        Me.tbHoldCurrent = New System.Windows.Forms.TextBox
        Me.lblHoldCurrentUnits = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.tbDelayTime = New System.Windows.Forms.TextBox
        Me.lblDelayTimeUnits = New System.Windows.Forms.Label
        Me.lblLabel = New System.Windows.Forms.Label
        Me.tbLabel = New System.Windows.Forms.TextBox
        Me.lblComment = New System.Windows.Forms.Label
        Me.tbComment = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'lblStepMode
        '
        Me.lblStepMode.AutoSize = True
        Me.lblStepMode.Location = New System.Drawing.Point(12, 15)
        Me.lblStepMode.Name = "lblStepMode"
        Me.lblStepMode.Size = New System.Drawing.Size(60, 13)
        Me.lblStepMode.TabIndex = 0
        Me.lblStepMode.Text = "Step Mode"
        '
        'cmbStepMode
        '
        Me.cmbStepMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStepMode.FormattingEnabled = True
        Me.cmbStepMode.Location = New System.Drawing.Point(120, 12)
        Me.cmbStepMode.Name = "cmbStepMode"
        Me.cmbStepMode.Size = New System.Drawing.Size(80, 21)
        Me.cmbStepMode.TabIndex = 1
        '
        'lblEndSpeed
        '
        Me.lblEndSpeed.AutoSize = True
        Me.lblEndSpeed.Location = New System.Drawing.Point(12, 41)
        Me.lblEndSpeed.Name = "lblEndSpeed"
        Me.lblEndSpeed.Size = New System.Drawing.Size(60, 13)
        Me.lblEndSpeed.TabIndex = 2
        Me.lblEndSpeed.Text = "End Speed"
        '
        'tbEndSpeed
        '
        Me.tbEndSpeed.Location = New System.Drawing.Point(120, 38)
        Me.tbEndSpeed.Name = "tbEndSpeed"
        Me.tbEndSpeed.Size = New System.Drawing.Size(80, 20)
        Me.tbEndSpeed.TabIndex = 3
        '
        'lblEndSpeedUnits
        '
        Me.lblEndSpeedUnits.AutoSize = True
        Me.lblEndSpeedUnits.Location = New System.Drawing.Point(206, 41)
        Me.lblEndSpeedUnits.Name = "lblEndSpeedUnits"
        Me.lblEndSpeedUnits.Size = New System.Drawing.Size(40, 13)
        Me.lblEndSpeedUnits.TabIndex = 4
        Me.lblEndSpeedUnits.Text = "in/sec"
        '
        'lblDecelRate
        '
        Me.lblDecelRate.AutoSize = True
        Me.lblDecelRate.Location = New System.Drawing.Point(12, 67)
        Me.lblDecelRate.Name = "lblDecelRate"
        Me.lblDecelRate.Size = New System.Drawing.Size(60, 13)
        Me.lblDecelRate.TabIndex = 5
        Me.lblDecelRate.Text = "Decel Rate"
        '
        'tbDecelRate
        '
        Me.tbDecelRate.Location = New System.Drawing.Point(120, 64)
        Me.tbDecelRate.Name = "tbDecelRate"
        Me.tbDecelRate.Size = New System.Drawing.Size(80, 20)
        Me.tbDecelRate.TabIndex = 6
        '
        'lblDecelRateUnits
        '
        Me.lblDecelRateUnits.AutoSize = True
        Me.lblDecelRateUnits.Location = New System.Drawing.Point(206, 67)
        Me.lblDecelRateUnits.Name = "lblDecelRateUnits"
        Me.lblDecelRateUnits.Size = New System.Drawing.Size(40, 13)
        Me.lblDecelRateUnits.TabIndex = 7
        Me.lblDecelRateUnits.Text = "in/sec/sec"
        '
        'lblDecelBoost
        '
        Me.lblDecelBoost.AutoSize = True
        Me.lblDecelBoost.Location = New System.Drawing.Point(12, 93)
        Me.lblDecelBoost.Name = "lblDecelBoost"
        Me.lblDecelBoost.Size = New System.Drawing.Size(60, 13)
        Me.lblDecelBoost.TabIndex = 8
        Me.lblDecelBoost.Text = "Decel Boost"
        '
        'cmbDecelBoost
        '
        Me.cmbDecelBoost.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDecelBoost.FormattingEnabled = True
        Me.cmbDecelBoost.Location = New System.Drawing.Point(120, 90)
        Me.cmbDecelBoost.Name = "cmbDecelBoost"
        Me.cmbDecelBoost.Size = New System.Drawing.Size(80, 21)
        Me.cmbDecelBoost.TabIndex = 9
        '
        'lblDecelCurrent
        '
        Me.lblDecelCurrent.AutoSize = True
        Me.lblDecelCurrent.Location = New System.Drawing.Point(12, 119)
        Me.lblDecelCurrent.Name = "lblDecelCurrent"
        Me.lblDecelCurrent.Size = New System.Drawing.Size(60, 13)
        Me.lblDecelCurrent.TabIndex = 10
        Me.lblDecelCurrent.Text = "Decel Current"
        '
        'tbDecelCurrent
        '
        Me.tbDecelCurrent.Location = New System.Drawing.Point(120, 116)
        Me.tbDecelCurrent.Name = "tbDecelCurrent"
        Me.tbDecelCurrent.Size = New System.Drawing.Size(80, 20)
        Me.tbDecelCurrent.TabIndex = 11
        '
        'lblDecelCurrentUnits
        '
        Me.lblDecelCurrentUnits.AutoSize = True
        Me.lblDecelCurrentUnits.Location = New System.Drawing.Point(206, 119)
        Me.lblDecelCurrentUnits.Name = "lblDecelCurrentUnits"
        Me.lblDecelCurrentUnits.Size = New System.Drawing.Size(40, 13)
        Me.lblDecelCurrentUnits.TabIndex = 12
        Me.lblDecelCurrentUnits.Text = "Arms"
        '
        'lblHoldCurrent
        '
        Me.lblHoldCurrent.AutoSize = True
        Me.lblHoldCurrent.Location = New System.Drawing.Point(12, 145)
        Me.lblHoldCurrent.Name = "lblHoldCurrent"
        Me.lblHoldCurrent.Size = New System.Drawing.Size(60, 13)
        Me.lblHoldCurrent.TabIndex = 13
        Me.lblHoldCurrent.Text = "Hold Current"
        '
        'tbHoldCurrent
        '
        Me.tbHoldCurrent.Location = New System.Drawing.Point(120, 142)
        Me.tbHoldCurrent.Name = "tbHoldCurrent"
        Me.tbHoldCurrent.Size = New System.Drawing.Size(80, 20)
        Me.tbHoldCurrent.TabIndex = 14
        '
        'lblHoldCurrentUnits
        '
        Me.lblHoldCurrentUnits.AutoSize = True
        Me.lblHoldCurrentUnits.Location = New System.Drawing.Point(206, 145)
        Me.lblHoldCurrentUnits.Name = "lblHoldCurrentUnits"
        Me.lblHoldCurrentUnits.Size = New System.Drawing.Size(40, 13)
        Me.lblHoldCurrentUnits.TabIndex = 15
        Me.lblHoldCurrentUnits.Text = "Arms"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 171)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 13)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Delay Time"
        '
        'tbDelayTime
        '
        Me.tbDelayTime.Location = New System.Drawing.Point(120, 168)
        Me.tbDelayTime.Name = "tbDelayTime"
        Me.tbDelayTime.Size = New System.Drawing.Size(80, 20)
        Me.tbDelayTime.TabIndex = 17
        '
        'lblDelayTimeUnits
        '
        Me.lblDelayTimeUnits.AutoSize = True
        Me.lblDelayTimeUnits.Location = New System.Drawing.Point(206, 171)
        Me.lblDelayTimeUnits.Name = "lblDelayTimeUnits"
        Me.lblDelayTimeUnits.Size = New System.Drawing.Size(40, 13)
        Me.lblDelayTimeUnits.TabIndex = 18
        Me.lblDelayTimeUnits.Text = "sec"
        '
        'lblLabel
        '
        Me.lblLabel.AutoSize = True
        Me.lblLabel.Location = New System.Drawing.Point(12, 197)
        Me.lblLabel.Name = "lblLabel"
        Me.lblLabel.Size = New System.Drawing.Size(60, 13)
        Me.lblLabel.TabIndex = 19
        Me.lblLabel.Text = "Label"
        '
        'tbLabel
        '
        Me.tbLabel.Location = New System.Drawing.Point(120, 194)
        Me.tbLabel.MaxLength = 10
        Me.tbLabel.Name = "tbLabel"
        Me.tbLabel.Size = New System.Drawing.Size(80, 20)
        Me.tbLabel.TabIndex = 20
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.Location = New System.Drawing.Point(12, 223)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(60, 13)
        Me.lblComment.TabIndex = 21
        Me.lblComment.Text = "Comment"
        '
        'tbComment
        '
        Me.tbComment.Location = New System.Drawing.Point(120, 220)
        Me.tbComment.MaxLength = 30
        Me.tbComment.Name = "tbComment"
        Me.tbComment.Size = New System.Drawing.Size(150, 20)
        Me.tbComment.TabIndex = 22
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(114, 254)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 23
        Me.btnOK.Text = "Insert"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(195, 254)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 24
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'FormProgrammableStop
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(300, 289)
        Me.Controls.Add(Me.lblStepMode)
        Me.Controls.Add(Me.cmbStepMode)
        Me.Controls.Add(Me.lblEndSpeed)
        Me.Controls.Add(Me.tbEndSpeed)
        Me.Controls.Add(Me.lblEndSpeedUnits)
        Me.Controls.Add(Me.lblDecelRate)
        Me.Controls.Add(Me.tbDecelRate)
        Me.Controls.Add(Me.lblDecelRateUnits)
        Me.Controls.Add(Me.lblDecelBoost)
        Me.Controls.Add(Me.cmbDecelBoost)
        Me.Controls.Add(Me.lblDecelCurrent)
        Me.Controls.Add(Me.tbDecelCurrent)
        Me.Controls.Add(Me.lblDecelCurrentUnits)
        Me.Controls.Add(Me.lblHoldCurrent)
        Me.Controls.Add(Me.tbHoldCurrent)
        Me.Controls.Add(Me.lblHoldCurrentUnits)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.tbDelayTime)
        Me.Controls.Add(Me.lblDelayTimeUnits)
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
        Me.Name = "FormProgrammableStop"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Stop"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblStepMode As System.Windows.Forms.Label
    Friend WithEvents cmbStepMode As System.Windows.Forms.ComboBox
    Friend WithEvents lblEndSpeed As System.Windows.Forms.Label
    Friend WithEvents tbEndSpeed As System.Windows.Forms.TextBox
    Friend WithEvents lblEndSpeedUnits As System.Windows.Forms.Label
    Friend WithEvents lblDecelRate As System.Windows.Forms.Label
    Friend WithEvents tbDecelRate As System.Windows.Forms.TextBox
    Friend WithEvents lblDecelRateUnits As System.Windows.Forms.Label
    Friend WithEvents lblDecelBoost As System.Windows.Forms.Label
    Friend WithEvents cmbDecelBoost As System.Windows.Forms.ComboBox
    Friend WithEvents lblDecelCurrent As System.Windows.Forms.Label
    Friend WithEvents tbDecelCurrent As System.Windows.Forms.TextBox
    Friend WithEvents lblDecelCurrentUnits As System.Windows.Forms.Label
    Friend WithEvents lblHoldCurrent As System.Windows.Forms.Label
    Friend WithEvents tbHoldCurrent As System.Windows.Forms.TextBox
    Friend WithEvents lblHoldCurrentUnits As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbDelayTime As System.Windows.Forms.TextBox
    Friend WithEvents lblDelayTimeUnits As System.Windows.Forms.Label
    Friend WithEvents lblLabel As System.Windows.Forms.Label
    Friend WithEvents tbLabel As System.Windows.Forms.TextBox
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents tbComment As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
