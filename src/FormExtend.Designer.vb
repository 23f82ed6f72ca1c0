<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormExtend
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
        Me.lblDistance = New System.Windows.Forms.Label
        Me.tbDistance = New System.Windows.Forms.TextBox
        Me.lblDistanceUnits = New System.Windows.Forms.Label
        Me.cmbDirection = New System.Windows.Forms.ComboBox
        Me.lblSpeed = New System.Windows.Forms.Label
        Me.tbSpeed = New System.Windows.Forms.TextBox
        Me.lblSpeedUnits = New System.Windows.Forms.Label
        Me.lblStepMode = New System.Windows.Forms.Label
        Me.cmbStepMode = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.tbStartSpeed = New System.Windows.Forms.TextBox
        Me.tbAcceli = New System.Windows.Forms.TextBox
        Me.lblStartSpeedUnits = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.tbEndSpeed = New System.Windows.Forms.TextBox
        Me.tbDeceli = New System.Windows.Forms.TextBox
        Me.lblEndSpeedUnits = New System.Windows.Forms.Label
        Me.lblAccelRate = New System.Windows.Forms.Label
        Me.tbAccelRate = New System.Windows.Forms.TextBox
        Me.lblAccelRateUnits = New System.Windows.Forms.Label
        Me.lblDecelRate = New System.Windows.Forms.Label
        Me.tbDecelRate = New System.Windows.Forms.TextBox
        Me.lblDecelRateUnits = New System.Windows.Forms.Label
        Me.lblAccelBoost = New System.Windows.Forms.Label
        Me.cmbAccelBoost = New System.Windows.Forms.ComboBox
        Me.lblDecelBoost = New System.Windows.Forms.Label
        Me.cmbDecelBoost = New System.Windows.Forms.ComboBox
        Me.lblRunCurrent = New System.Windows.Forms.Label
        Me.tbRunCurrent = New System.Windows.Forms.TextBox
        Me.lblRunCurrentUnits = New System.Windows.Forms.Label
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
        'lblDistance
        '
        Me.lblDistance.AutoSize = True
        Me.lblDistance.Location = New System.Drawing.Point(12, 15)
        Me.lblDistance.Name = "lblDistance"
        Me.lblDistance.Size = New System.Drawing.Size(60, 13)
        Me.lblDistance.TabIndex = 0
        Me.lblDistance.Text = "Distance"
        '
        'tbDistance
        '
        Me.tbDistance.Location = New System.Drawing.Point(120, 12)
        Me.tbDistance.Name = "tbDistance"
        Me.tbDistance.Size = New System.Drawing.Size(80, 20)
        Me.tbDistance.TabIndex = 1
        '
        'lblDistanceUnits
        '
        Me.lblDistanceUnits.AutoSize = True
        Me.lblDistanceUnits.Location = New System.Drawing.Point(206, 15)
        Me.lblDistanceUnits.Name = "lblDistanceUnits"
        Me.lblDistanceUnits.Size = New System.Drawing.Size(40, 13)
        Me.lblDistanceUnits.TabIndex = 2
        Me.lblDistanceUnits.Text = "in"
        '
        'cmbDirection
        '
        Me.cmbDirection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDirection.FormattingEnabled = True
        Me.cmbDirection.Location = New System.Drawing.Point(120, 12)
        Me.cmbDirection.Visible = False
        Me.cmbDirection.Name = "cmbDirection"
        Me.cmbDirection.Size = New System.Drawing.Size(80, 21)
        Me.cmbDirection.TabIndex = 3
        '
        'lblSpeed
        '
        Me.lblSpeed.AutoSize = True
        Me.lblSpeed.Location = New System.Drawing.Point(12, 41)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(60, 13)
        Me.lblSpeed.TabIndex = 4
        Me.lblSpeed.Text = "Speed"
        '
        'tbSpeed
        '
        Me.tbSpeed.Location = New System.Drawing.Point(120, 38)
        Me.tbSpeed.Name = "tbSpeed"
        Me.tbSpeed.Size = New System.Drawing.Size(80, 20)
        Me.tbSpeed.TabIndex = 5
        '
        'lblSpeedUnits
        '
        Me.lblSpeedUnits.AutoSize = True
        Me.lblSpeedUnits.Location = New System.Drawing.Point(206, 41)
        Me.lblSpeedUnits.Name = "lblSpeedUnits"
        Me.lblSpeedUnits.Size = New System.Drawing.Size(40, 13)
        Me.lblSpeedUnits.TabIndex = 6
        Me.lblSpeedUnits.Text = "in/sec"
        '
        'lblStepMode
        '
        Me.lblStepMode.AutoSize = True
        Me.lblStepMode.Location = New System.Drawing.Point(12, 67)
        Me.lblStepMode.Name = "lblStepMode"
        Me.lblStepMode.Size = New System.Drawing.Size(60, 13)
        Me.lblStepMode.TabIndex = 7
        Me.lblStepMode.Text = "Step Mode"
        '
        'cmbStepMode
        '
        Me.cmbStepMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStepMode.FormattingEnabled = True
        Me.cmbStepMode.Location = New System.Drawing.Point(120, 64)
        Me.cmbStepMode.Name = "cmbStepMode"
        Me.cmbStepMode.Size = New System.Drawing.Size(80, 21)
        Me.cmbStepMode.TabIndex = 8
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 93)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 13)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Start Speed"
        '
        'tbStartSpeed
        '
        Me.tbStartSpeed.Location = New System.Drawing.Point(120, 90)
        Me.tbStartSpeed.Name = "tbStartSpeed"
        Me.tbStartSpeed.Size = New System.Drawing.Size(80, 20)
        Me.tbStartSpeed.TabIndex = 10
        '
        'tbAcceli
        '
        Me.tbAcceli.Location = New System.Drawing.Point(120, 90)
        Me.tbAcceli.Visible = False
        Me.tbAcceli.Name = "tbAcceli"
        Me.tbAcceli.Size = New System.Drawing.Size(80, 20)
        Me.tbAcceli.TabIndex = 11
        '
        'lblStartSpeedUnits
        '
        Me.lblStartSpeedUnits.AutoSize = True
        Me.lblStartSpeedUnits.Location = New System.Drawing.Point(206, 93)
        Me.lblStartSpeedUnits.Name = "lblStartSpeedUnits"
        Me.lblStartSpeedUnits.Size = New System.Drawing.Size(40, 13)
        Me.lblStartSpeedUnits.TabIndex = 12
        Me.lblStartSpeedUnits.Text = "in/sec"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 119)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(60, 13)
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "End Speed"
        '
        'tbEndSpeed
        '
        Me.tbEndSpeed.Location = New System.Drawing.Point(120, 116)
        Me.tbEndSpeed.Name = "tbEndSpeed"
        Me.tbEndSpeed.Size = New System.Drawing.Size(80, 20)
        Me.tbEndSpeed.TabIndex = 14
        '
        'tbDeceli
        '
        Me.tbDeceli.Location = New System.Drawing.Point(120, 116)
        Me.tbDeceli.Visible = False
        Me.tbDeceli.Name = "tbDeceli"
        Me.tbDeceli.Size = New System.Drawing.Size(80, 20)
        Me.tbDeceli.TabIndex = 15
        '
        'lblEndSpeedUnits
        '
        Me.lblEndSpeedUnits.AutoSize = True
        Me.lblEndSpeedUnits.Location = New System.Drawing.Point(206, 119)
        Me.lblEndSpeedUnits.Name = "lblEndSpeedUnits"
        Me.lblEndSpeedUnits.Size = New System.Drawing.Size(40, 13)
        Me.lblEndSpeedUnits.TabIndex = 16
        Me.lblEndSpeedUnits.Text = "in/sec"
        '
        'lblAccelRate
        '
        Me.lblAccelRate.AutoSize = True
        Me.lblAccelRate.Location = New System.Drawing.Point(12, 145)
        Me.lblAccelRate.Name = "lblAccelRate"
        Me.lblAccelRate.Size = New System.Drawing.Size(60, 13)
        Me.lblAccelRate.TabIndex = 17
        Me.lblAccelRate.Text = "Accel Rate"
        '
        'tbAccelRate
        '
        Me.tbAccelRate.Location = New System.Drawing.Point(120, 142)
        Me.tbAccelRate.Name = "tbAccelRate"
        Me.tbAccelRate.Size = New System.Drawing.Size(80, 20)
        Me.tbAccelRate.TabIndex = 18
        '
        'lblAccelRateUnits
        '
        Me.lblAccelRateUnits.AutoSize = True
        Me.lblAccelRateUnits.Location = New System.Drawing.Point(206, 145)
        Me.lblAccelRateUnits.Name = "lblAccelRateUnits"
        Me.lblAccelRateUnits.Size = New System.Drawing.Size(40, 13)
        Me.lblAccelRateUnits.TabIndex = 19
        Me.lblAccelRateUnits.Text = "in/sec/sec"
        '
        'lblDecelRate
        '
        Me.lblDecelRate.AutoSize = True
        Me.lblDecelRate.Location = New System.Drawing.Point(12, 171)
        Me.lblDecelRate.Name = "lblDecelRate"
        Me.lblDecelRate.Size = New System.Drawing.Size(60, 13)
        Me.lblDecelRate.TabIndex = 20
        Me.lblDecelRate.Text = "Decel Rate"
        '
        'tbDecelRate
        '
        Me.tbDecelRate.Location = New System.Drawing.Point(120, 168)
        Me.tbDecelRate.Name = "tbDecelRate"
        Me.tbDecelRate.Size = New System.Drawing.Size(80, 20)
        Me.tbDecelRate.TabIndex = 21
        '
        'lblDecelRateUnits
        '
        Me.lblDecelRateUnits.AutoSize = True
        Me.lblDecelRateUnits.Location = New System.Drawing.Point(206, 171)
        Me.lblDecelRateUnits.Name = "lblDecelRateUnits"
        Me.lblDecelRateUnits.Size = New System.Drawing.Size(40, 13)
        Me.lblDecelRateUnits.TabIndex = 22
        Me.lblDecelRateUnits.Text = "in/sec/sec"
        '
        'lblAccelBoost
        '
        Me.lblAccelBoost.AutoSize = True
        Me.lblAccelBoost.Location = New System.Drawing.Point(12, 197)
        Me.lblAccelBoost.Name = "lblAccelBoost"
        Me.lblAccelBoost.Size = New System.Drawing.Size(60, 13)
        Me.lblAccelBoost.TabIndex = 23
        Me.lblAccelBoost.Text = "Accel Boost"
        '
        'cmbAccelBoost
        '
        Me.cmbAccelBoost.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccelBoost.FormattingEnabled = True
        Me.cmbAccelBoost.Location = New System.Drawing.Point(120, 194)
        Me.cmbAccelBoost.Name = "cmbAccelBoost"
        Me.cmbAccelBoost.Size = New System.Drawing.Size(80, 21)
        Me.cmbAccelBoost.TabIndex = 24
        '
        'lblDecelBoost
        '
        Me.lblDecelBoost.AutoSize = True
        Me.lblDecelBoost.Location = New System.Drawing.Point(12, 223)
        Me.lblDecelBoost.Name = "lblDecelBoost"
        Me.lblDecelBoost.Size = New System.Drawing.Size(60, 13)
        Me.lblDecelBoost.TabIndex = 25
        Me.lblDecelBoost.Text = "Decel Boost"
        '
        'cmbDecelBoost
        '
        Me.cmbDecelBoost.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDecelBoost.FormattingEnabled = True
        Me.cmbDecelBoost.Location = New System.Drawing.Point(120, 220)
        Me.cmbDecelBoost.Name = "cmbDecelBoost"
        Me.cmbDecelBoost.Size = New System.Drawing.Size(80, 21)
        Me.cmbDecelBoost.TabIndex = 26
        '
        'lblRunCurrent
        '
        Me.lblRunCurrent.AutoSize = True
        Me.lblRunCurrent.Location = New System.Drawing.Point(12, 249)
        Me.lblRunCurrent.Name = "lblRunCurrent"
        Me.lblRunCurrent.Size = New System.Drawing.Size(60, 13)
        Me.lblRunCurrent.TabIndex = 27
        Me.lblRunCurrent.Text = "Run Current"
        '
        'tbRunCurrent
        '
        Me.tbRunCurrent.Location = New System.Drawing.Point(120, 246)
        Me.tbRunCurrent.Name = "tbRunCurrent"
        Me.tbRunCurrent.Size = New System.Drawing.Size(80, 20)
        Me.tbRunCurrent.TabIndex = 28
        '
        'lblRunCurrentUnits
        '
        Me.lblRunCurrentUnits.AutoSize = True
        Me.lblRunCurrentUnits.Location = New System.Drawing.Point(206, 249)
        Me.lblRunCurrentUnits.Name = "lblRunCurrentUnits"
        Me.lblRunCurrentUnits.Size = New System.Drawing.Size(40, 13)
        Me.lblRunCurrentUnits.TabIndex = 29
        Me.lblRunCurrentUnits.Text = "Arms"
        '
        'lblHoldCurrent
        '
        Me.lblHoldCurrent.AutoSize = True
        Me.lblHoldCurrent.Location = New System.Drawing.Point(12, 275)
        Me.lblHoldCurrent.Name = "lblHoldCurrent"
        Me.lblHoldCurrent.Size = New System.Drawing.Size(60, 13)
        Me.lblHoldCurrent.TabIndex = 30
        Me.lblHoldCurrent.Text = "Hold Current"
        '
        'tbHoldCurrent
        '
        Me.tbHoldCurrent.Location = New System.Drawing.Point(120, 272)
        Me.tbHoldCurrent.Name = "tbHoldCurrent"
        Me.tbHoldCurrent.Size = New System.Drawing.Size(80, 20)
        Me.tbHoldCurrent.TabIndex = 31
        '
        'lblHoldCurrentUnits
        '
        Me.lblHoldCurrentUnits.AutoSize = True
        Me.lblHoldCurrentUnits.Location = New System.Drawing.Point(206, 275)
        Me.lblHoldCurrentUnits.Name = "lblHoldCurrentUnits"
        Me.lblHoldCurrentUnits.Size = New System.Drawing.Size(40, 13)
        Me.lblHoldCurrentUnits.TabIndex = 32
        Me.lblHoldCurrentUnits.Text = "Arms"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 301)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 13)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "Delay Time"
        '
        'tbDelayTime
        '
        Me.tbDelayTime.Location = New System.Drawing.Point(120, 298)
        Me.tbDelayTime.Name = "tbDelayTime"
        Me.tbDelayTime.Size = New System.Drawing.Size(80, 20)
        Me.tbDelayTime.TabIndex = 34
        '
        'lblDelayTimeUnits
        '
        Me.lblDelayTimeUnits.AutoSize = True
        Me.lblDelayTimeUnits.Location = New System.Drawing.Point(206, 301)
        Me.lblDelayTimeUnits.Name = "lblDelayTimeUnits"
        Me.lblDelayTimeUnits.Size = New System.Drawing.Size(40, 13)
        Me.lblDelayTimeUnits.TabIndex = 35
        Me.lblDelayTimeUnits.Text = "sec"
        '
        'lblLabel
        '
        Me.lblLabel.AutoSize = True
        Me.lblLabel.Location = New System.Drawing.Point(12, 327)
        Me.lblLabel.Name = "lblLabel"
        Me.lblLabel.Size = New System.Drawing.Size(60, 13)
        Me.lblLabel.TabIndex = 36
        Me.lblLabel.Text = "Label"
        '
        'tbLabel
        '
        Me.tbLabel.Location = New System.Drawing.Point(120, 324)
        Me.tbLabel.MaxLength = 10
        Me.tbLabel.Name = "tbLabel"
        Me.tbLabel.Size = New System.Drawing.Size(80, 20)
        Me.tbLabel.TabIndex = 37
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.Location = New System.Drawing.Point(12, 353)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(60, 13)
        Me.lblComment.TabIndex = 38
        Me.lblComment.Text = "Comment"
        '
        'tbComment
        '
        Me.tbComment.Location = New System.Drawing.Point(120, 350)
        Me.tbComment.MaxLength = 30
        Me.tbComment.Name = "tbComment"
        Me.tbComment.Size = New System.Drawing.Size(150, 20)
        Me.tbComment.TabIndex = 39
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(114, 384)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 40
        Me.btnOK.Text = "Insert"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(195, 384)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 41
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'FormExtend
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(300, 419)
        Me.Controls.Add(Me.lblDistance)
        Me.Controls.Add(Me.tbDistance)
        Me.Controls.Add(Me.lblDistanceUnits)
        Me.Controls.Add(Me.cmbDirection)
        Me.Controls.Add(Me.lblSpeed)
        Me.Controls.Add(Me.tbSpeed)
        Me.Controls.Add(Me.lblSpeedUnits)
        Me.Controls.Add(Me.lblStepMode)
        Me.Controls.Add(Me.cmbStepMode)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.tbStartSpeed)
        Me.Controls.Add(Me.tbAcceli)
        Me.Controls.Add(Me.lblStartSpeedUnits)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.tbEndSpeed)
        Me.Controls.Add(Me.tbDeceli)
        Me.Controls.Add(Me.lblEndSpeedUnits)
        Me.Controls.Add(Me.lblAccelRate)
        Me.Controls.Add(Me.tbAccelRate)
        Me.Controls.Add(Me.lblAccelRateUnits)
        Me.Controls.Add(Me.lblDecelRate)
        Me.Controls.Add(Me.tbDecelRate)
        Me.Controls.Add(Me.lblDecelRateUnits)
        Me.Controls.Add(Me.lblAccelBoost)
        Me.Controls.Add(Me.cmbAccelBoost)
        Me.Controls.Add(Me.lblDecelBoost)
        Me.Controls.Add(Me.cmbDecelBoost)
        Me.Controls.Add(Me.lblRunCurrent)
        Me.Controls.Add(Me.tbRunCurrent)
        Me.Controls.Add(Me.lblRunCurrentUnits)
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
        Me.Name = "FormExtend"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Extend"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDistance As System.Windows.Forms.Label
    Friend WithEvents tbDistance As System.Windows.Forms.TextBox
    Friend WithEvents lblDistanceUnits As System.Windows.Forms.Label
    Friend WithEvents cmbDirection As System.Windows.Forms.ComboBox
    Friend WithEvents lblSpeed As System.Windows.Forms.Label
    Friend WithEvents tbSpeed As System.Windows.Forms.TextBox
    Friend WithEvents lblSpeedUnits As System.Windows.Forms.Label
    Friend WithEvents lblStepMode As System.Windows.Forms.Label
    Friend WithEvents cmbStepMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents tbStartSpeed As System.Windows.Forms.TextBox
    Friend WithEvents tbAcceli As System.Windows.Forms.TextBox
    Friend WithEvents lblStartSpeedUnits As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents tbEndSpeed As System.Windows.Forms.TextBox
    Friend WithEvents tbDeceli As System.Windows.Forms.TextBox
    Friend WithEvents lblEndSpeedUnits As System.Windows.Forms.Label
    Friend WithEvents lblAccelRate As System.Windows.Forms.Label
    Friend WithEvents tbAccelRate As System.Windows.Forms.TextBox
    Friend WithEvents lblAccelRateUnits As System.Windows.Forms.Label
    Friend WithEvents lblDecelRate As System.Windows.Forms.Label
    Friend WithEvents tbDecelRate As System.Windows.Forms.TextBox
    Friend WithEvents lblDecelRateUnits As System.Windows.Forms.Label
    Friend WithEvents lblAccelBoost As System.Windows.Forms.Label
    Friend WithEvents cmbAccelBoost As System.Windows.Forms.ComboBox
    Friend WithEvents lblDecelBoost As System.Windows.Forms.Label
    Friend WithEvents cmbDecelBoost As System.Windows.Forms.ComboBox
    Friend WithEvents lblRunCurrent As System.Windows.Forms.Label
    Friend WithEvents tbRunCurrent As System.Windows.Forms.TextBox
    Friend WithEvents lblRunCurrentUnits As System.Windows.Forms.Label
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
