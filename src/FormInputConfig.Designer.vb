<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormInputConfig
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
        Me.lblHead1 = New System.Windows.Forms.Label
        Me.lblHead2 = New System.Windows.Forms.Label
        Me.lblHead3 = New System.Windows.Forms.Label
        Me.lblHead4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbType1 = New System.Windows.Forms.ComboBox
        Me.cmbTrigger1 = New System.Windows.Forms.ComboBox
        Me.cmbDestLabel1 = New System.Windows.Forms.ComboBox
        Me.cmbPriority1 = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbType2 = New System.Windows.Forms.ComboBox
        Me.cmbTrigger2 = New System.Windows.Forms.ComboBox
        Me.cmbDestLabel2 = New System.Windows.Forms.ComboBox
        Me.cmbPriority2 = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbType3 = New System.Windows.Forms.ComboBox
        Me.cmbTrigger3 = New System.Windows.Forms.ComboBox
        Me.cmbDestLabel3 = New System.Windows.Forms.ComboBox
        Me.cmbPriority3 = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbType4 = New System.Windows.Forms.ComboBox
        Me.cmbTrigger4 = New System.Windows.Forms.ComboBox
        Me.cmbDestLabel4 = New System.Windows.Forms.ComboBox
        Me.cmbPriority4 = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.tbLabel = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.tbComment = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblHead1
        '
        Me.lblHead1.AutoSize = True
        Me.lblHead1.Location = New System.Drawing.Point(110, 12)
        Me.lblHead1.Name = "lblHead1"
        Me.lblHead1.Size = New System.Drawing.Size(60, 13)
        Me.lblHead1.TabIndex = 0
        Me.lblHead1.Text = "Type"
        '
        'lblHead2
        '
        Me.lblHead2.AutoSize = True
        Me.lblHead2.Location = New System.Drawing.Point(216, 12)
        Me.lblHead2.Name = "lblHead2"
        Me.lblHead2.Size = New System.Drawing.Size(60, 13)
        Me.lblHead2.TabIndex = 1
        Me.lblHead2.Text = "Trigger"
        '
        'lblHead3
        '
        Me.lblHead3.AutoSize = True
        Me.lblHead3.Location = New System.Drawing.Point(322, 12)
        Me.lblHead3.Name = "lblHead3"
        Me.lblHead3.Size = New System.Drawing.Size(60, 13)
        Me.lblHead3.TabIndex = 2
        Me.lblHead3.Text = "Destination"
        '
        'lblHead4
        '
        Me.lblHead4.AutoSize = True
        Me.lblHead4.Location = New System.Drawing.Point(428, 12)
        Me.lblHead4.Name = "lblHead4"
        Me.lblHead4.Size = New System.Drawing.Size(60, 13)
        Me.lblHead4.TabIndex = 3
        Me.lblHead4.Text = "Priority"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Input 1"
        '
        'cmbType1
        '
        Me.cmbType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType1.FormattingEnabled = True
        Me.cmbType1.Items.AddRange(New Object() {"GP", "Interrupt"})
        Me.cmbType1.Location = New System.Drawing.Point(110, 30)
        Me.cmbType1.Name = "cmbType1"
        Me.cmbType1.Size = New System.Drawing.Size(100, 21)
        Me.cmbType1.TabIndex = 5
        '
        'cmbTrigger1
        '
        Me.cmbTrigger1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTrigger1.FormattingEnabled = True
        Me.cmbTrigger1.Items.AddRange(New Object() {"Falling", "Rising", "Both"})
        Me.cmbTrigger1.Location = New System.Drawing.Point(216, 30)
        Me.cmbTrigger1.Name = "cmbTrigger1"
        Me.cmbTrigger1.Size = New System.Drawing.Size(100, 21)
        Me.cmbTrigger1.TabIndex = 6
        '
        'cmbDestLabel1
        '
        Me.cmbDestLabel1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDestLabel1.FormattingEnabled = True
        Me.cmbDestLabel1.Location = New System.Drawing.Point(322, 30)
        Me.cmbDestLabel1.Name = "cmbDestLabel1"
        Me.cmbDestLabel1.Size = New System.Drawing.Size(100, 21)
        Me.cmbDestLabel1.TabIndex = 7
        '
        'cmbPriority1
        '
        Me.cmbPriority1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPriority1.FormattingEnabled = True
        Me.cmbPriority1.Items.AddRange(New Object() {"0", "1", "2", "3", "4"})
        Me.cmbPriority1.Location = New System.Drawing.Point(428, 30)
        Me.cmbPriority1.Name = "cmbPriority1"
        Me.cmbPriority1.Size = New System.Drawing.Size(100, 21)
        Me.cmbPriority1.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Input 2"
        '
        'cmbType2
        '
        Me.cmbType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType2.FormattingEnabled = True
        Me.cmbType2.Items.AddRange(New Object() {"GP", "Interrupt"})
        Me.cmbType2.Location = New System.Drawing.Point(110, 57)
        Me.cmbType2.Name = "cmbType2"
        Me.cmbType2.Size = New System.Drawing.Size(100, 21)
        Me.cmbType2.TabIndex = 10
        '
        'cmbTrigger2
        '
        Me.cmbTrigger2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTrigger2.FormattingEnabled = True
        Me.cmbTrigger2.Items.AddRange(New Object() {"Falling", "Rising", "Both"})
        Me.cmbTrigger2.Location = New System.Drawing.Point(216, 57)
        Me.cmbTrigger2.Name = "cmbTrigger2"
        Me.cmbTrigger2.Size = New System.Drawing.Size(100, 21)
        Me.cmbTrigger2.TabIndex = 11
        '
        'cmbDestLabel2
        '
        Me.cmbDestLabel2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDestLabel2.FormattingEnabled = True
        Me.cmbDestLabel2.Location = New System.Drawing.Point(322, 57)
        Me.cmbDestLabel2.Name = "cmbDestLabel2"
        Me.cmbDestLabel2.Size = New System.Drawing.Size(100, 21)
        Me.cmbDestLabel2.TabIndex = 12
        '
        'cmbPriority2
        '
        Me.cmbPriority2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPriority2.FormattingEnabled = True
        Me.cmbPriority2.Items.AddRange(New Object() {"0", "1", "2", "3", "4"})
        Me.cmbPriority2.Location = New System.Drawing.Point(428, 57)
        Me.cmbPriority2.Name = "cmbPriority2"
        Me.cmbPriority2.Size = New System.Drawing.Size(100, 21)
        Me.cmbPriority2.TabIndex = 13
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Input 3"
        '
        'cmbType3
        '
        Me.cmbType3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType3.FormattingEnabled = True
        Me.cmbType3.Items.AddRange(New Object() {"GP", "Interrupt"})
        Me.cmbType3.Location = New System.Drawing.Point(110, 84)
        Me.cmbType3.Name = "cmbType3"
        Me.cmbType3.Size = New System.Drawing.Size(100, 21)
        Me.cmbType3.TabIndex = 15
        '
        'cmbTrigger3
        '
        Me.cmbTrigger3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTrigger3.FormattingEnabled = True
        Me.cmbTrigger3.Items.AddRange(New Object() {"Falling", "Rising", "Both"})
        Me.cmbTrigger3.Location = New System.Drawing.Point(216, 84)
        Me.cmbTrigger3.Name = "cmbTrigger3"
        Me.cmbTrigger3.Size = New System.Drawing.Size(100, 21)
        Me.cmbTrigger3.TabIndex = 16
        '
        'cmbDestLabel3
        '
        Me.cmbDestLabel3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDestLabel3.FormattingEnabled = True
        Me.cmbDestLabel3.Location = New System.Drawing.Point(322, 84)
        Me.cmbDestLabel3.Name = "cmbDestLabel3"
        Me.cmbDestLabel3.Size = New System.Drawing.Size(100, 21)
        Me.cmbDestLabel3.TabIndex = 17
        '
        'cmbPriority3
        '
        Me.cmbPriority3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPriority3.FormattingEnabled = True
        Me.cmbPriority3.Items.AddRange(New Object() {"0", "1", "2", "3", "4"})
        Me.cmbPriority3.Location = New System.Drawing.Point(428, 84)
        Me.cmbPriority3.Name = "cmbPriority3"
        Me.cmbPriority3.Size = New System.Drawing.Size(100, 21)
        Me.cmbPriority3.TabIndex = 18
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 114)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 13)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Input 4"
        '
        'cmbType4
        '
        Me.cmbType4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType4.FormattingEnabled = True
        Me.cmbType4.Items.AddRange(New Object() {"GP", "Interrupt"})
        Me.cmbType4.Location = New System.Drawing.Point(110, 111)
        Me.cmbType4.Name = "cmbType4"
        Me.cmbType4.Size = New System.Drawing.Size(100, 21)
        Me.cmbType4.TabIndex = 20
        '
        'cmbTrigger4
        '
        Me.cmbTrigger4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTrigger4.FormattingEnabled = True
        Me.cmbTrigger4.Items.AddRange(New Object() {"Falling", "Rising", "Both"})
        Me.cmbTrigger4.Location = New System.Drawing.Point(216, 111)
        Me.cmbTrigger4.Name = "cmbTrigger4"
        Me.cmbTrigger4.Size = New System.Drawing.Size(100, 21)
        Me.cmbTrigger4.TabIndex = 21
        '
        'cmbDestLabel4
        '
        Me.cmbDestLabel4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDestLabel4.FormattingEnabled = True
        Me.cmbDestLabel4.Location = New System.Drawing.Point(322, 111)
        Me.cmbDestLabel4.Name = "cmbDestLabel4"
        Me.cmbDestLabel4.Size = New System.Drawing.Size(100, 21)
        Me.cmbDestLabel4.TabIndex = 22
        '
        'cmbPriority4
        '
        Me.cmbPriority4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPriority4.FormattingEnabled = True
        Me.cmbPriority4.Items.AddRange(New Object() {"0", "1", "2", "3", "4"})
        Me.cmbPriority4.Location = New System.Drawing.Point(428, 111)
        Me.cmbPriority4.Name = "cmbPriority4"
        Me.cmbPriority4.Size = New System.Drawing.Size(100, 21)
        Me.cmbPriority4.TabIndex = 23
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 141)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Label"
        '
        'tbLabel
        '
        Me.tbLabel.Location = New System.Drawing.Point(110, 138)
        Me.tbLabel.MaxLength = 10
        Me.tbLabel.Name = "tbLabel"
        Me.tbLabel.Size = New System.Drawing.Size(100, 20)
        Me.tbLabel.TabIndex = 25
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 168)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 13)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "Comment"
        '
        'tbComment
        '
        Me.tbComment.Location = New System.Drawing.Point(110, 165)
        Me.tbComment.MaxLength = 30
        Me.tbComment.Name = "tbComment"
        Me.tbComment.Size = New System.Drawing.Size(200, 20)
        Me.tbComment.TabIndex = 27
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(110, 198)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 28
        Me.btnOK.Text = "Insert"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(191, 198)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 29
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'FormInputConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(540, 233)
        Me.Controls.Add(Me.lblHead1)
        Me.Controls.Add(Me.lblHead2)
        Me.Controls.Add(Me.lblHead3)
        Me.Controls.Add(Me.lblHead4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbType1)
        Me.Controls.Add(Me.cmbTrigger1)
        Me.Controls.Add(Me.cmbDestLabel1)
        Me.Controls.Add(Me.cmbPriority1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbType2)
        Me.Controls.Add(Me.cmbTrigger2)
        Me.Controls.Add(Me.cmbDestLabel2)
        Me.Controls.Add(Me.cmbPriority2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbType3)
        Me.Controls.Add(Me.cmbTrigger3)
        Me.Controls.Add(Me.cmbDestLabel3)
        Me.Controls.Add(Me.cmbPriority3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmbType4)
        Me.Controls.Add(Me.cmbTrigger4)
        Me.Controls.Add(Me.cmbDestLabel4)
        Me.Controls.Add(Me.cmbPriority4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.tbLabel)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.tbComment)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormInputConfig"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Input Configuration"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblHead1 As System.Windows.Forms.Label
    Friend WithEvents lblHead2 As System.Windows.Forms.Label
    Friend WithEvents lblHead3 As System.Windows.Forms.Label
    Friend WithEvents lblHead4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbType1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTrigger1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDestLabel1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPriority1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbType2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTrigger2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDestLabel2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPriority2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbType3 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTrigger3 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDestLabel3 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPriority3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbType4 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTrigger4 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDestLabel4 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPriority4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbLabel As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tbComment As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
