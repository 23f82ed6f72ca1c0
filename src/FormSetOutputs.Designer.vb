<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSetOutputs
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
        Me.lblOut1 = New System.Windows.Forms.Label
        Me.cmbOut1 = New System.Windows.Forms.ComboBox
        Me.lblOut2 = New System.Windows.Forms.Label
        Me.cmbOut2 = New System.Windows.Forms.ComboBox
        Me.lblOut3 = New System.Windows.Forms.Label
        Me.cmbOut3 = New System.Windows.Forms.ComboBox
        Me.lblOut4 = New System.Windows.Forms.Label
        Me.cmbOut4 = New System.Windows.Forms.ComboBox
        Me.lblLabel = New System.Windows.Forms.Label
        Me.tbLabel = New System.Windows.Forms.TextBox
        Me.lblComment = New System.Windows.Forms.Label
        Me.tbComment = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'lblOut1
        '
        Me.lblOut1.AutoSize = True
        Me.lblOut1.Location = New System.Drawing.Point(12, 15)
        Me.lblOut1.Name = "lblOut1"
        Me.lblOut1.Size = New System.Drawing.Size(60, 13)
        Me.lblOut1.TabIndex = 0
        Me.lblOut1.Text = "Output 1"
        '
        'cmbOut1
        '
        Me.cmbOut1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOut1.FormattingEnabled = True
        Me.cmbOut1.Items.AddRange(New Object() {"X", "High", "Low"})
        Me.cmbOut1.Location = New System.Drawing.Point(120, 12)
        Me.cmbOut1.Name = "cmbOut1"
        Me.cmbOut1.Size = New System.Drawing.Size(80, 21)
        Me.cmbOut1.TabIndex = 1
        '
        'lblOut2
        '
        Me.lblOut2.AutoSize = True
        Me.lblOut2.Location = New System.Drawing.Point(12, 41)
        Me.lblOut2.Name = "lblOut2"
        Me.lblOut2.Size = New System.Drawing.Size(60, 13)
        Me.lblOut2.TabIndex = 2
        Me.lblOut2.Text = "Output 2"
        '
        'cmbOut2
        '
        Me.cmbOut2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOut2.FormattingEnabled = True
        Me.cmbOut2.Items.AddRange(New Object() {"X", "High", "Low"})
        Me.cmbOut2.Location = New System.Drawing.Point(120, 38)
        Me.cmbOut2.Name = "cmbOut2"
        Me.cmbOut2.Size = New System.Drawing.Size(80, 21)
        Me.cmbOut2.TabIndex = 3
        '
        'lblOut3
        '
        Me.lblOut3.AutoSize = True
        Me.lblOut3.Location = New System.Drawing.Point(12, 67)
        Me.lblOut3.Name = "lblOut3"
        Me.lblOut3.Size = New System.Drawing.Size(60, 13)
        Me.lblOut3.TabIndex = 4
        Me.lblOut3.Text = "Output 3"
        '
        'cmbOut3
        '
        Me.cmbOut3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOut3.FormattingEnabled = True
        Me.cmbOut3.Items.AddRange(New Object() {"X", "High", "Low"})
        Me.cmbOut3.Location = New System.Drawing.Point(120, 64)
        Me.cmbOut3.Name = "cmbOut3"
        Me.cmbOut3.Size = New System.Drawing.Size(80, 21)
        Me.cmbOut3.TabIndex = 5
        '
        'lblOut4
        '
        Me.lblOut4.AutoSize = True
        Me.lblOut4.Location = New System.Drawing.Point(12, 93)
        Me.lblOut4.Name = "lblOut4"
        Me.lblOut4.Size = New System.Drawing.Size(60, 13)
        Me.lblOut4.TabIndex = 6
        Me.lblOut4.Text = "Output 4"
        '
        'cmbOut4
        '
        Me.cmbOut4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOut4.FormattingEnabled = True
        Me.cmbOut4.Items.AddRange(New Object() {"X", "High", "Low"})
        Me.cmbOut4.Location = New System.Drawing.Point(120, 90)
        Me.cmbOut4.Name = "cmbOut4"
        Me.cmbOut4.Size = New System.Drawing.Size(80, 21)
        Me.cmbOut4.TabIndex = 7
        '
        'lblLabel
        '
        Me.lblLabel.AutoSize = True
        Me.lblLabel.Location = New System.Drawing.Point(12, 119)
        Me.lblLabel.Name = "lblLabel"
        Me.lblLabel.Size = New System.Drawing.Size(60, 13)
        Me.lblLabel.TabIndex = 8
        Me.lblLabel.Text = "Label"
        '
        'tbLabel
        '
        Me.tbLabel.Location = New System.Drawing.Point(120, 116)
        Me.tbLabel.MaxLength = 10
        Me.tbLabel.Name = "tbLabel"
        Me.tbLabel.Size = New System.Drawing.Size(80, 20)
        Me.tbLabel.TabIndex = 9
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.Location = New System.Drawing.Point(12, 145)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(60, 13)
        Me.lblComment.TabIndex = 10
        Me.lblComment.Text = "Comment"
        '
        'tbComment
        '
        Me.tbComment.Location = New System.Drawing.Point(120, 142)
        Me.tbComment.MaxLength = 30
        Me.tbComment.Name = "tbComment"
        Me.tbComment.Size = New System.Drawing.Size(150, 20)
        Me.tbComment.TabIndex = 11
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(114, 176)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "Insert"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(195, 176)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'FormSetOutputs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(300, 211)
        Me.Controls.Add(Me.lblOut1)
        Me.Controls.Add(Me.cmbOut1)
        Me.Controls.Add(Me.lblOut2)
        Me.Controls.Add(Me.cmbOut2)
        Me.Controls.Add(Me.lblOut3)
        Me.Controls.Add(Me.cmbOut3)
        Me.Controls.Add(Me.lblOut4)
        Me.Controls.Add(Me.cmbOut4)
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
        Me.Name = "FormSetOutputs"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Set Outputs"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblOut1 As System.Windows.Forms.Label
    Friend WithEvents cmbOut1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblOut2 As System.Windows.Forms.Label
    Friend WithEvents cmbOut2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblOut3 As System.Windows.Forms.Label
    Friend WithEvents cmbOut3 As System.Windows.Forms.ComboBox
    Friend WithEvents lblOut4 As System.Windows.Forms.Label
    Friend WithEvents cmbOut4 As System.Windows.Forms.ComboBox
    Friend WithEvents lblLabel As System.Windows.Forms.Label
    Friend WithEvents tbLabel As System.Windows.Forms.TextBox
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents tbComment As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
