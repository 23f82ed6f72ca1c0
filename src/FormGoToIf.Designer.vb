<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGoToIf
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbDestinationLabel = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbIn1 = New System.Windows.Forms.ComboBox
        Me.cmbIn2 = New System.Windows.Forms.ComboBox
        Me.cmbIn3 = New System.Windows.Forms.ComboBox
        Me.cmbIn4 = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbOut1 = New System.Windows.Forms.ComboBox
        Me.cmbOut2 = New System.Windows.Forms.ComboBox
        Me.cmbOut3 = New System.Windows.Forms.ComboBox
        Me.cmbOut4 = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.tbLabel = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.tbComment = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Destination"
        '
        'cmbDestinationLabel
        '
        Me.cmbDestinationLabel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDestinationLabel.FormattingEnabled = True
        Me.cmbDestinationLabel.Location = New System.Drawing.Point(110, 12)
        Me.cmbDestinationLabel.Name = "cmbDestinationLabel"
        Me.cmbDestinationLabel.Size = New System.Drawing.Size(100, 21)
        Me.cmbDestinationLabel.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Inputs 1-4"
        '
        'cmbIn1
        '
        Me.cmbIn1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIn1.FormattingEnabled = True
        Me.cmbIn1.Items.AddRange(New Object() {"X", "Low", "High"})
        Me.cmbIn1.Location = New System.Drawing.Point(110, 39)
        Me.cmbIn1.Name = "cmbIn1"
        Me.cmbIn1.Size = New System.Drawing.Size(55, 21)
        Me.cmbIn1.TabIndex = 3
        '
        'cmbIn2
        '
        Me.cmbIn2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIn2.FormattingEnabled = True
        Me.cmbIn2.Items.AddRange(New Object() {"X", "Low", "High"})
        Me.cmbIn2.Location = New System.Drawing.Point(171, 39)
        Me.cmbIn2.Name = "cmbIn2"
        Me.cmbIn2.Size = New System.Drawing.Size(55, 21)
        Me.cmbIn2.TabIndex = 4
        '
        'cmbIn3
        '
        Me.cmbIn3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIn3.FormattingEnabled = True
        Me.cmbIn3.Items.AddRange(New Object() {"X", "Low", "High"})
        Me.cmbIn3.Location = New System.Drawing.Point(232, 39)
        Me.cmbIn3.Name = "cmbIn3"
        Me.cmbIn3.Size = New System.Drawing.Size(55, 21)
        Me.cmbIn3.TabIndex = 5
        '
        'cmbIn4
        '
        Me.cmbIn4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIn4.FormattingEnabled = True
        Me.cmbIn4.Items.AddRange(New Object() {"X", "Low", "High"})
        Me.cmbIn4.Location = New System.Drawing.Point(293, 39)
        Me.cmbIn4.Name = "cmbIn4"
        Me.cmbIn4.Size = New System.Drawing.Size(55, 21)
        Me.cmbIn4.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Outputs 1-4"
        '
        'cmbOut1
        '
        Me.cmbOut1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOut1.FormattingEnabled = True
        Me.cmbOut1.Items.AddRange(New Object() {"X", "Low", "High"})
        Me.cmbOut1.Location = New System.Drawing.Point(110, 66)
        Me.cmbOut1.Name = "cmbOut1"
        Me.cmbOut1.Size = New System.Drawing.Size(55, 21)
        Me.cmbOut1.TabIndex = 8
        '
        'cmbOut2
        '
        Me.cmbOut2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOut2.FormattingEnabled = True
        Me.cmbOut2.Items.AddRange(New Object() {"X", "Low", "High"})
        Me.cmbOut2.Location = New System.Drawing.Point(171, 66)
        Me.cmbOut2.Name = "cmbOut2"
        Me.cmbOut2.Size = New System.Drawing.Size(55, 21)
        Me.cmbOut2.TabIndex = 9
        '
        'cmbOut3
        '
        Me.cmbOut3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOut3.FormattingEnabled = True
        Me.cmbOut3.Items.AddRange(New Object() {"X", "Low", "High"})
        Me.cmbOut3.Location = New System.Drawing.Point(232, 66)
        Me.cmbOut3.Name = "cmbOut3"
        Me.cmbOut3.Size = New System.Drawing.Size(55, 21)
        Me.cmbOut3.TabIndex = 10
        '
        'cmbOut4
        '
        Me.cmbOut4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOut4.FormattingEnabled = True
        Me.cmbOut4.Items.AddRange(New Object() {"X", "Low", "High"})
        Me.cmbOut4.Location = New System.Drawing.Point(293, 66)
        Me.cmbOut4.Name = "cmbOut4"
        Me.cmbOut4.Size = New System.Drawing.Size(55, 21)
        Me.cmbOut4.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Label"
        '
        'tbLabel
        '
        Me.tbLabel.Location = New System.Drawing.Point(110, 93)
        Me.tbLabel.MaxLength = 10
        Me.tbLabel.Name = "tbLabel"
        Me.tbLabel.Size = New System.Drawing.Size(100, 20)
        Me.tbLabel.TabIndex = 13
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 123)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Comment"
        '
        'tbComment
        '
        Me.tbComment.Location = New System.Drawing.Point(110, 120)
        Me.tbComment.MaxLength = 30
        Me.tbComment.Name = "tbComment"
        Me.tbComment.Size = New System.Drawing.Size(200, 20)
        Me.tbComment.TabIndex = 15
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(110, 153)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 16
        Me.btnOK.Text = "Insert"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(191, 153)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 17
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'FormGoToIf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(360, 188)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbDestinationLabel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbIn1)
        Me.Controls.Add(Me.cmbIn2)
        Me.Controls.Add(Me.cmbIn3)
        Me.Controls.Add(Me.cmbIn4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbOut1)
        Me.Controls.Add(Me.cmbOut2)
        Me.Controls.Add(Me.cmbOut3)
        Me.Controls.Add(Me.cmbOut4)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.tbLabel)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.tbComment)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormGoToIf"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Go To If"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbDestinationLabel As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbIn1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbIn2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbIn3 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbIn4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbOut1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOut2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOut3 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOut4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbLabel As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbComment As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
