<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormConfigGUI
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormConfigGUI))
        Me.cmbDrives = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblPartNumber = New System.Windows.Forms.Label
        Me.cmbUnits = New System.Windows.Forms.ComboBox
        Me.lblUnits = New System.Windows.Forms.Label
        Me.cbPartNumbers = New System.Windows.Forms.ComboBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbCommMode = New System.Windows.Forms.ComboBox
        Me.tbAddress = New System.Windows.Forms.TextBox
        Me.lblAddress = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmbDrives
        '
        Me.cmbDrives.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDrives.FormattingEnabled = True
        Me.cmbDrives.Location = New System.Drawing.Point(151, 31)
        Me.cmbDrives.Name = "cmbDrives"
        Me.cmbDrives.Size = New System.Drawing.Size(99, 21)
        Me.cmbDrives.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(77, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Select Drive:"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(70, 242)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(86, 23)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblPartNumber
        '
        Me.lblPartNumber.AutoSize = True
        Me.lblPartNumber.Location = New System.Drawing.Point(16, 79)
        Me.lblPartNumber.Name = "lblPartNumber"
        Me.lblPartNumber.Size = New System.Drawing.Size(127, 13)
        Me.lblPartNumber.TabIndex = 6
        Me.lblPartNumber.Text = "Enter Motor Part Number:"
        '
        'cmbUnits
        '
        Me.cmbUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnits.FormattingEnabled = True
        Me.cmbUnits.Items.AddRange(New Object() {"inches", "millimeters", "steps"})
        Me.cmbUnits.Location = New System.Drawing.Point(151, 120)
        Me.cmbUnits.Name = "cmbUnits"
        Me.cmbUnits.Size = New System.Drawing.Size(164, 21)
        Me.cmbUnits.TabIndex = 3
        '
        'lblUnits
        '
        Me.lblUnits.AutoSize = True
        Me.lblUnits.Location = New System.Drawing.Point(11, 123)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.Size = New System.Drawing.Size(134, 13)
        Me.lblUnits.TabIndex = 7
        Me.lblUnits.Text = "Select Measurement Units:"
        '
        'cbPartNumbers
        '
        Me.cbPartNumbers.FormattingEnabled = True
        Me.cbPartNumbers.Location = New System.Drawing.Point(151, 79)
        Me.cbPartNumbers.Name = "cbPartNumbers"
        Me.cbPartNumbers.Size = New System.Drawing.Size(164, 21)
        Me.cbPartNumbers.TabIndex = 8
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(163, 242)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(86, 23)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(44, 167)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Select Comm Mode:"
        '
        'cbCommMode
        '
        Me.cbCommMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCommMode.FormattingEnabled = True
        Me.cbCommMode.Items.AddRange(New Object() {"Single", "Addressed", "Broadcast", "Offline"})
        Me.cbCommMode.Location = New System.Drawing.Point(151, 164)
        Me.cbCommMode.Name = "cbCommMode"
        Me.cbCommMode.Size = New System.Drawing.Size(164, 21)
        Me.cbCommMode.TabIndex = 10
        '
        'tbAddress
        '
        Me.tbAddress.Location = New System.Drawing.Point(150, 190)
        Me.tbAddress.Name = "tbAddress"
        Me.tbAddress.Size = New System.Drawing.Size(100, 20)
        Me.tbAddress.TabIndex = 12
        Me.tbAddress.Visible = False
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.Location = New System.Drawing.Point(95, 193)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(48, 13)
        Me.lblAddress.TabIndex = 13
        Me.lblAddress.Text = "Address:"
        Me.lblAddress.Visible = False
        '
        'FormConfigGUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(336, 275)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblAddress)
        Me.Controls.Add(Me.tbAddress)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbCommMode)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.cbPartNumbers)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblUnits)
        Me.Controls.Add(Me.cmbUnits)
        Me.Controls.Add(Me.lblPartNumber)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbDrives)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FormConfigGUI"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Drive Parameters"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbDrives As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblPartNumber As System.Windows.Forms.Label
    Friend WithEvents cmbUnits As System.Windows.Forms.ComboBox
    Friend WithEvents lblUnits As System.Windows.Forms.Label
    Friend WithEvents cbPartNumbers As System.Windows.Forms.ComboBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbCommMode As System.Windows.Forms.ComboBox
    Friend WithEvents tbAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress As System.Windows.Forms.Label
End Class
