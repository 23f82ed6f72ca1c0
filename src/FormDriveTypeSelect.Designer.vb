<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDriveTypeSelect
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
        Me.btnStepper = New System.Windows.Forms.Button
        Me.btnBLDC = New System.Windows.Forms.Button
        Me.btnBrush = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select the type of drive to use:"
        '
        'btnStepper
        '
        Me.btnStepper.Location = New System.Drawing.Point(15, 36)
        Me.btnStepper.Name = "btnStepper"
        Me.btnStepper.Size = New System.Drawing.Size(86, 23)
        Me.btnStepper.TabIndex = 1
        Me.btnStepper.Tag = "STEPPER"
        Me.btnStepper.Text = "Stepper"
        Me.btnStepper.UseVisualStyleBackColor = True
        '
        'btnBLDC
        '
        Me.btnBLDC.Location = New System.Drawing.Point(107, 36)
        Me.btnBLDC.Name = "btnBLDC"
        Me.btnBLDC.Size = New System.Drawing.Size(86, 23)
        Me.btnBLDC.TabIndex = 2
        Me.btnBLDC.Tag = "BLDC"
        Me.btnBLDC.Text = "BLDC"
        Me.btnBLDC.UseVisualStyleBackColor = True
        '
        'btnBrush
        '
        Me.btnBrush.Location = New System.Drawing.Point(199, 36)
        Me.btnBrush.Name = "btnBrush"
        Me.btnBrush.Size = New System.Drawing.Size(86, 23)
        Me.btnBrush.TabIndex = 3
        Me.btnBrush.Tag = "BRUSH"
        Me.btnBrush.Text = "Brushed DC"
        Me.btnBrush.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(199, 72)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(86, 23)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Tag = "EXIT"
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'FormDriveTypeSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(300, 107)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnBrush)
        Me.Controls.Add(Me.btnBLDC)
        Me.Controls.Add(Me.btnStepper)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormDriveTypeSelect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Drive Type"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnStepper As System.Windows.Forms.Button
    Friend WithEvents btnBLDC As System.Windows.Forms.Button
    Friend WithEvents btnBrush As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
End Class
