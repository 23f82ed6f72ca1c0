<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormConfigGUIbldc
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormConfigGUIbldc))
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbCommMode = New System.Windows.Forms.ComboBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblUnits = New System.Windows.Forms.Label
        Me.cmbUnits = New System.Windows.Forms.ComboBox
        Me.lblPartNumber = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbDrives = New System.Windows.Forms.ComboBox
        Me.lblAddress = New System.Windows.Forms.Label
        Me.tbAddress = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.ScrewUnits = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.cPartCount = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.cbMotorNames = New System.Windows.Forms.ComboBox
        Me.cbPartLead = New System.Windows.Forms.TextBox
        Me.cbPartVoltage = New System.Windows.Forms.TextBox
        Me.cbPartVconstant = New System.Windows.Forms.TextBox
        Me.cbPartResistance = New System.Windows.Forms.TextBox
        Me.cbPartInductance = New System.Windows.Forms.TextBox
        Me.cbPartPoleCount = New System.Windows.Forms.TextBox
        Me.btHelp = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(40, 395)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 13)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Select Comm Mode:"
        '
        'cbCommMode
        '
        Me.cbCommMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCommMode.FormattingEnabled = True
        Me.cbCommMode.Items.AddRange(New Object() {"Single", "Offline"})
        Me.cbCommMode.Location = New System.Drawing.Point(147, 393)
        Me.cbCommMode.Name = "cbCommMode"
        Me.cbCommMode.Size = New System.Drawing.Size(164, 21)
        Me.cbCommMode.TabIndex = 13
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(176, 463)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(86, 23)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(83, 463)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(86, 23)
        Me.btnOK.TabIndex = 11
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblUnits
        '
        Me.lblUnits.AutoSize = True
        Me.lblUnits.Location = New System.Drawing.Point(28, 99)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.Size = New System.Drawing.Size(134, 13)
        Me.lblUnits.TabIndex = 32
        Me.lblUnits.Text = "Select Measurement Units:"
        '
        'cmbUnits
        '
        Me.cmbUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnits.FormattingEnabled = True
        Me.cmbUnits.Items.AddRange(New Object() {"inches", "millimeters", "revolutions (per second)", "revolutions (per minute)"})
        Me.cmbUnits.Location = New System.Drawing.Point(176, 96)
        Me.cmbUnits.Name = "cmbUnits"
        Me.cmbUnits.Size = New System.Drawing.Size(154, 21)
        Me.cmbUnits.TabIndex = 2
        '
        'lblPartNumber
        '
        Me.lblPartNumber.AutoSize = True
        Me.lblPartNumber.Location = New System.Drawing.Point(44, 166)
        Me.lblPartNumber.Name = "lblPartNumber"
        Me.lblPartNumber.Size = New System.Drawing.Size(123, 13)
        Me.lblPartNumber.TabIndex = 34
        Me.lblPartNumber.Text = "Enter Operating Voltage:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(74, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "Select Drive:"
        '
        'cmbDrives
        '
        Me.cmbDrives.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDrives.FormattingEnabled = True
        Me.cmbDrives.Location = New System.Drawing.Point(147, 15)
        Me.cmbDrives.Name = "cmbDrives"
        Me.cmbDrives.Size = New System.Drawing.Size(99, 21)
        Me.cmbDrives.TabIndex = 0
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.Enabled = False
        Me.lblAddress.Location = New System.Drawing.Point(92, 421)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(48, 13)
        Me.lblAddress.TabIndex = 41
        Me.lblAddress.Text = "Address:"
        Me.lblAddress.Visible = False
        '
        'tbAddress
        '
        Me.tbAddress.Enabled = False
        Me.tbAddress.Location = New System.Drawing.Point(146, 419)
        Me.tbAddress.Name = "tbAddress"
        Me.tbAddress.Size = New System.Drawing.Size(100, 20)
        Me.tbAddress.TabIndex = 14
        Me.tbAddress.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(44, 199)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(119, 13)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "Enter Voltage Constant:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(44, 234)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(121, 13)
        Me.Label4.TabIndex = 36
        Me.Label4.Text = "Enter Motor Resistance:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(44, 134)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 13)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "Enter Lead:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(262, 234)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(19, 17)
        Me.Label6.TabIndex = 44
        Me.Label6.Text = "Ω"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(262, 166)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 13)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "Vdc"
        '
        'ScrewUnits
        '
        Me.ScrewUnits.FormattingEnabled = True
        Me.ScrewUnits.Items.AddRange(New Object() {"inches", "millimeters"})
        Me.ScrewUnits.Location = New System.Drawing.Point(262, 130)
        Me.ScrewUnits.Name = "ScrewUnits"
        Me.ScrewUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ScrewUnits.Size = New System.Drawing.Size(69, 21)
        Me.ScrewUnits.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(262, 199)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 13)
        Me.Label8.TabIndex = 43
        Me.Label8.Text = "V/Rad/s"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(44, 336)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 13)
        Me.Label9.TabIndex = 39
        Me.Label9.Text = "Encoder CPR"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(262, 333)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(38, 13)
        Me.Label10.TabIndex = 47
        Me.Label10.Text = "Cycles"
        '
        'cPartCount
        '
        Me.cPartCount.Location = New System.Drawing.Point(174, 333)
        Me.cPartCount.Margin = New System.Windows.Forms.Padding(2)
        Me.cPartCount.Name = "cPartCount"
        Me.cPartCount.Size = New System.Drawing.Size(84, 20)
        Me.cPartCount.TabIndex = 10
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(44, 268)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(119, 13)
        Me.Label11.TabIndex = 37
        Me.Label11.Text = "Enter Motor Inductance"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(262, 268)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(23, 13)
        Me.Label12.TabIndex = 45
        Me.Label12.Text = "mH"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(44, 299)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(87, 13)
        Me.Label13.TabIndex = 38
        Me.Label13.Text = "Enter Pole Count"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(262, 299)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(33, 13)
        Me.Label14.TabIndex = 46
        Me.Label14.Text = "Poles"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(28, 56)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(130, 13)
        Me.Label15.TabIndex = 31
        Me.Label15.Text = "Last Motor Configurations:"
        '
        'cbMotorNames
        '
        Me.cbMotorNames.FormattingEnabled = True
        Me.cbMotorNames.Items.AddRange(New Object() {"inches", "millimeters", "revolutions (per second)", "revolutions (per minute)"})
        Me.cbMotorNames.Location = New System.Drawing.Point(176, 53)
        Me.cbMotorNames.Name = "cbMotorNames"
        Me.cbMotorNames.Size = New System.Drawing.Size(154, 21)
        Me.cbMotorNames.TabIndex = 1
        '
        'cbPartLead
        '
        Me.cbPartLead.Location = New System.Drawing.Point(176, 131)
        Me.cbPartLead.Name = "cbPartLead"
        Me.cbPartLead.Size = New System.Drawing.Size(81, 20)
        Me.cbPartLead.TabIndex = 3
        '
        'cbPartVoltage
        '
        Me.cbPartVoltage.Location = New System.Drawing.Point(176, 163)
        Me.cbPartVoltage.Name = "cbPartVoltage"
        Me.cbPartVoltage.Size = New System.Drawing.Size(81, 20)
        Me.cbPartVoltage.TabIndex = 5
        '
        'cbPartVconstant
        '
        Me.cbPartVconstant.Location = New System.Drawing.Point(176, 196)
        Me.cbPartVconstant.Name = "cbPartVconstant"
        Me.cbPartVconstant.Size = New System.Drawing.Size(81, 20)
        Me.cbPartVconstant.TabIndex = 6
        '
        'cbPartResistance
        '
        Me.cbPartResistance.Location = New System.Drawing.Point(176, 231)
        Me.cbPartResistance.Name = "cbPartResistance"
        Me.cbPartResistance.Size = New System.Drawing.Size(81, 20)
        Me.cbPartResistance.TabIndex = 7
        '
        'cbPartInductance
        '
        Me.cbPartInductance.Location = New System.Drawing.Point(176, 265)
        Me.cbPartInductance.Name = "cbPartInductance"
        Me.cbPartInductance.Size = New System.Drawing.Size(81, 20)
        Me.cbPartInductance.TabIndex = 8
        '
        'cbPartPoleCount
        '
        Me.cbPartPoleCount.Location = New System.Drawing.Point(176, 296)
        Me.cbPartPoleCount.Name = "cbPartPoleCount"
        Me.cbPartPoleCount.Size = New System.Drawing.Size(81, 20)
        Me.cbPartPoleCount.TabIndex = 9
        '
        'btHelp
        '
        Me.btHelp.Location = New System.Drawing.Point(289, 463)
        Me.btHelp.Name = "btHelp"
        Me.btHelp.Size = New System.Drawing.Size(57, 23)
        Me.btHelp.TabIndex = 48
        Me.btHelp.Text = "Help"
        Me.btHelp.UseVisualStyleBackColor = True
        '
        'FormConfigGUIbldc
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(358, 502)
        Me.Controls.Add(Me.btHelp)
        Me.Controls.Add(Me.cbPartPoleCount)
        Me.Controls.Add(Me.cbPartInductance)
        Me.Controls.Add(Me.cbPartResistance)
        Me.Controls.Add(Me.cbPartVconstant)
        Me.Controls.Add(Me.cbPartVoltage)
        Me.Controls.Add(Me.cbPartLead)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.cPartCount)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblAddress)
        Me.Controls.Add(Me.tbAddress)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbCommMode)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.ScrewUnits)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.lblUnits)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cbMotorNames)
        Me.Controls.Add(Me.cmbUnits)
        Me.Controls.Add(Me.lblPartNumber)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbDrives)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormConfigGUIbldc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Set Motor Parameters"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbCommMode As System.Windows.Forms.ComboBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblUnits As System.Windows.Forms.Label
    Friend WithEvents cmbUnits As System.Windows.Forms.ComboBox
    Friend WithEvents lblPartNumber As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbDrives As System.Windows.Forms.ComboBox
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents tbAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ScrewUnits As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cPartCount As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cbMotorNames As System.Windows.Forms.ComboBox
    Friend WithEvents cbPartLead As System.Windows.Forms.TextBox
    Friend WithEvents cbPartVoltage As System.Windows.Forms.TextBox
    Friend WithEvents cbPartVconstant As System.Windows.Forms.TextBox
    Friend WithEvents cbPartResistance As System.Windows.Forms.TextBox
    Friend WithEvents cbPartInductance As System.Windows.Forms.TextBox
    Friend WithEvents cbPartPoleCount As System.Windows.Forms.TextBox
    Friend WithEvents btHelp As System.Windows.Forms.Button

End Class
