<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPlot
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
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPlot))
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.SaveFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblTotalTime = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblTrueAccel = New System.Windows.Forms.Label
        Me.lblTrueDecel = New System.Windows.Forms.Label
        Me.timeLabel = New System.Windows.Forms.Label
        Me.lblAccelRateUnits = New System.Windows.Forms.Label
        Me.lblDecelRateUnits = New System.Windows.Forms.Label
        Me.lblSec = New System.Windows.Forms.Label
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(12, 407)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 0
        Me.cmdSave.Text = "&Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(93, 407)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrint.TabIndex = 1
        Me.cmdPrint.Text = "&Print"
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(637, 407)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'PrintForm1
        '
        Me.PrintForm1.DocumentName = "document"
        Me.PrintForm1.Form = Me
        Me.PrintForm1.PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter
        Me.PrintForm1.PrinterSettings = CType(resources.GetObject("PrintForm1.PrinterSettings"), System.Drawing.Printing.PrinterSettings)
        Me.PrintForm1.PrintFileName = Nothing
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.CheckFileExists = False
        Me.SaveFileDialog.CheckPathExists = False
        Me.SaveFileDialog.FileName = "OpenFileDialog1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(248, 397)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Accel"
        '
        'lblTotalTime
        '
        Me.lblTotalTime.BackColor = System.Drawing.SystemColors.Window
        Me.lblTotalTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalTime.Location = New System.Drawing.Point(544, 408)
        Me.lblTotalTime.Name = "lblTotalTime"
        Me.lblTotalTime.Size = New System.Drawing.Size(61, 20)
        Me.lblTotalTime.TabIndex = 48
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(248, 423)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "Decel"
        '
        'lblTrueAccel
        '
        Me.lblTrueAccel.BackColor = System.Drawing.SystemColors.Window
        Me.lblTrueAccel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTrueAccel.Location = New System.Drawing.Point(288, 393)
        Me.lblTrueAccel.Name = "lblTrueAccel"
        Me.lblTrueAccel.Size = New System.Drawing.Size(76, 20)
        Me.lblTrueAccel.TabIndex = 50
        '
        'lblTrueDecel
        '
        Me.lblTrueDecel.BackColor = System.Drawing.SystemColors.Window
        Me.lblTrueDecel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTrueDecel.Location = New System.Drawing.Point(289, 422)
        Me.lblTrueDecel.Name = "lblTrueDecel"
        Me.lblTrueDecel.Size = New System.Drawing.Size(75, 20)
        Me.lblTrueDecel.TabIndex = 52
        '
        'timeLabel
        '
        Me.timeLabel.AutoSize = True
        Me.timeLabel.Location = New System.Drawing.Point(508, 412)
        Me.timeLabel.Name = "timeLabel"
        Me.timeLabel.Size = New System.Drawing.Size(30, 13)
        Me.timeLabel.TabIndex = 53
        Me.timeLabel.Text = "Time"
        '
        'lblAccelRateUnits
        '
        Me.lblAccelRateUnits.AutoSize = True
        Me.lblAccelRateUnits.Location = New System.Drawing.Point(370, 397)
        Me.lblAccelRateUnits.Name = "lblAccelRateUnits"
        Me.lblAccelRateUnits.Size = New System.Drawing.Size(76, 13)
        Me.lblAccelRateUnits.TabIndex = 54
        Me.lblAccelRateUnits.Text = "steps/sec/sec"
        '
        'lblDecelRateUnits
        '
        Me.lblDecelRateUnits.AutoSize = True
        Me.lblDecelRateUnits.Location = New System.Drawing.Point(370, 426)
        Me.lblDecelRateUnits.Name = "lblDecelRateUnits"
        Me.lblDecelRateUnits.Size = New System.Drawing.Size(76, 13)
        Me.lblDecelRateUnits.TabIndex = 55
        Me.lblDecelRateUnits.Text = "steps/sec/sec"
        '
        'lblSec
        '
        Me.lblSec.AutoSize = True
        Me.lblSec.Location = New System.Drawing.Point(611, 412)
        Me.lblSec.Name = "lblSec"
        Me.lblSec.Size = New System.Drawing.Size(24, 13)
        Me.lblSec.TabIndex = 56
        Me.lblSec.Text = "sec"
        '
        'Chart1
        '
        ChartArea1.AxisX2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea1.AxisY.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
        ChartArea1.AxisY2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Legend1.Enabled = False
        Legend1.Name = "Legend1"
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Location = New System.Drawing.Point(12, 12)
        Me.Chart1.Name = "Chart1"
        Series1.BorderWidth = 3
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series1.Color = System.Drawing.Color.CornflowerBlue
        Series1.IsVisibleInLegend = False
        Series1.Legend = "Legend1"
        Series1.Name = "Velocity"
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Size = New System.Drawing.Size(699, 366)
        Me.Chart1.TabIndex = 57
        Me.Chart1.Text = "Chart1"
        '
        'FormPlot
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(724, 458)
        Me.Controls.Add(Me.Chart1)
        Me.Controls.Add(Me.lblSec)
        Me.Controls.Add(Me.lblDecelRateUnits)
        Me.Controls.Add(Me.lblAccelRateUnits)
        Me.Controls.Add(Me.timeLabel)
        Me.Controls.Add(Me.lblTrueDecel)
        Me.Controls.Add(Me.lblTrueAccel)
        Me.Controls.Add(Me.lblTotalTime)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormPlot"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FormPlot"
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents PrintForm1 As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
    Friend WithEvents SaveFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTotalTime As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblTrueAccel As System.Windows.Forms.Label
    Friend WithEvents timeLabel As System.Windows.Forms.Label
    Friend WithEvents lblTrueDecel As System.Windows.Forms.Label
    Friend WithEvents lblSec As System.Windows.Forms.Label
    Friend WithEvents lblDecelRateUnits As System.Windows.Forms.Label
    Friend WithEvents lblAccelRateUnits As System.Windows.Forms.Label
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
End Class
