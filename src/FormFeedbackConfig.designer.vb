<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormFeedbackConfig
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormFeedbackConfig))
        Me.tbString = New System.Windows.Forms.TextBox()
        Me.lString = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.cbHallSpacing = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbHallDirection = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbEncDirection = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.rbComplement = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.tbRotorPositionQ = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'tbString
        '
        Me.tbString.BackColor = System.Drawing.SystemColors.Control
        Me.tbString.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbString.Location = New System.Drawing.Point(119, 302)
        Me.tbString.Name = "tbString"
        Me.tbString.ReadOnly = True
        Me.tbString.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.tbString.Size = New System.Drawing.Size(134, 13)
        Me.tbString.TabIndex = 172
        Me.tbString.Text = "A"
        '
        'lString
        '
        Me.lString.AutoSize = True
        Me.lString.Location = New System.Drawing.Point(27, 302)
        Me.lString.Name = "lString"
        Me.lString.Size = New System.Drawing.Size(87, 13)
        Me.lString.TabIndex = 171
        Me.lString.Text = "Command String:"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(67, 332)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(148, 332)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'cbHallSpacing
        '
        Me.cbHallSpacing.FormattingEnabled = True
        Me.cbHallSpacing.Items.AddRange(New Object() {"60°", "120°"})
        Me.cbHallSpacing.Location = New System.Drawing.Point(127, 56)
        Me.cbHallSpacing.Margin = New System.Windows.Forms.Padding(2)
        Me.cbHallSpacing.Name = "cbHallSpacing"
        Me.cbHallSpacing.Size = New System.Drawing.Size(126, 21)
        Me.cbHallSpacing.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(48, 56)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 176
        Me.Label1.Text = "Spacing"
        '
        'cbHallDirection
        '
        Me.cbHallDirection.FormattingEnabled = True
        Me.cbHallDirection.Items.AddRange(New Object() {"A > B > C", "B > A > C"})
        Me.cbHallDirection.Location = New System.Drawing.Point(127, 92)
        Me.cbHallDirection.Margin = New System.Windows.Forms.Padding(2)
        Me.cbHallDirection.Name = "cbHallDirection"
        Me.cbHallDirection.Size = New System.Drawing.Size(126, 21)
        Me.cbHallDirection.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(48, 92)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 176
        Me.Label2.Text = "Sequence"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(113, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 16)
        Me.Label3.TabIndex = 177
        Me.Label3.Text = "Hall Cells"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(116, 229)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 16)
        Me.Label4.TabIndex = 177
        Me.Label4.Text = "Encoder"
        '
        'cbEncDirection
        '
        Me.cbEncDirection.FormattingEnabled = True
        Me.cbEncDirection.Items.AddRange(New Object() {"A leading B (CW)", "B Leading A (CCW)"})
        Me.cbEncDirection.Location = New System.Drawing.Point(127, 257)
        Me.cbEncDirection.Margin = New System.Windows.Forms.Padding(2)
        Me.cbEncDirection.Name = "cbEncDirection"
        Me.cbEncDirection.Size = New System.Drawing.Size(126, 21)
        Me.cbEncDirection.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(48, 257)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 13)
        Me.Label5.TabIndex = 176
        Me.Label5.Text = "Direction"
        '
        'rbComplement
        '
        Me.rbComplement.AutoSize = True
        Me.rbComplement.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbComplement.Location = New System.Drawing.Point(51, 130)
        Me.rbComplement.Name = "rbComplement"
        Me.rbComplement.Size = New System.Drawing.Size(130, 17)
        Me.rbComplement.TabIndex = 3
        Me.rbComplement.Text = "Complement Hall Cells"
        Me.rbComplement.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(48, 165)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 13)
        Me.Label6.TabIndex = 181
        Me.Label6.Text = "Rotor Position"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(59, 178)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 13)
        Me.Label7.TabIndex = 182
        Me.Label7.Text = "Quadrant"
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'tbRotorPositionQ
        '
        Me.tbRotorPositionQ.Location = New System.Drawing.Point(127, 166)
        Me.tbRotorPositionQ.Name = "tbRotorPositionQ"
        Me.tbRotorPositionQ.Size = New System.Drawing.Size(126, 20)
        Me.tbRotorPositionQ.TabIndex = 4
        Me.tbRotorPositionQ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'FormFeedbackConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(291, 367)
        Me.Controls.Add(Me.tbRotorPositionQ)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.rbComplement)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbEncDirection)
        Me.Controls.Add(Me.cbHallDirection)
        Me.Controls.Add(Me.cbHallSpacing)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.tbString)
        Me.Controls.Add(Me.lString)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "FormFeedbackConfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Set Feedback Configuration"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbString As System.Windows.Forms.TextBox
    Friend WithEvents lString As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cbHallSpacing As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbHallDirection As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbEncDirection As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents rbComplement As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents tbRotorPositionQ As System.Windows.Forms.TextBox
End Class
