Partial Public Class FormOscilliscope
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim resources As System.ComponentModel.ComponentResourceManager
        Dim Title1 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        resources = New System.ComponentModel.ComponentResourceManager(GetType(FormOscilliscope))
        Me.btClose = New System.Windows.Forms.Button
        Me.lblHoldCurrentUnits = New System.Windows.Forms.Label
        Me.lblRunCurrentUnits = New System.Windows.Forms.Label
        Me.lblSpeedUnits = New System.Windows.Forms.Label
        Me.lblDistanceUnits = New System.Windows.Forms.Label
        Me.tbHoldCurrent = New System.Windows.Forms.TextBox
        Me.tbRunCurrent = New System.Windows.Forms.TextBox
        Me.tbSpeed = New System.Windows.Forms.TextBox
        Me.tbDistance = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblSpeed = New System.Windows.Forms.Label
        Me.lblDistance = New System.Windows.Forms.Label
        Me.tbDeceli = New System.Windows.Forms.TextBox
        Me.tbAcceli = New System.Windows.Forms.TextBox
        Me.lblEndSpeedUnits = New System.Windows.Forms.Label
        Me.lblStartSpeedUnits = New System.Windows.Forms.Label
        Me.lblDecelRateUnits = New System.Windows.Forms.Label
        Me.lblAccelRateUnits = New System.Windows.Forms.Label
        Me.tbDecelRate = New System.Windows.Forms.TextBox
        Me.tbAccelRate = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblDelayTimeUnits = New System.Windows.Forms.Label
        Me.tbDelayTime = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblAverageUnits = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblAverage = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.lblTime = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.btnPlot = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnExecute = New System.Windows.Forms.Button
        Me.IntervalTimer = New System.Windows.Forms.Timer(Me.components)
        Me.StopTimer = New System.Windows.Forms.Timer(Me.components)
        Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.bt_AdjustGains = New System.Windows.Forms.Button
        Me.bt_EStop = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btClose
        '
        Me.btClose.Location = New System.Drawing.Point(267, 626)
        Me.btClose.Margin = New System.Windows.Forms.Padding(2)
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(74, 23)
        Me.btClose.TabIndex = 14
        Me.btClose.Text = "Close"
        Me.btClose.UseVisualStyleBackColor = True
        '
        'lblHoldCurrentUnits
        '
        Me.lblHoldCurrentUnits.AutoSize = True
        Me.lblHoldCurrentUnits.Location = New System.Drawing.Point(165, 546)
        Me.lblHoldCurrentUnits.Name = "lblHoldCurrentUnits"
        Me.lblHoldCurrentUnits.Size = New System.Drawing.Size(26, 13)
        Me.lblHoldCurrentUnits.TabIndex = 44
        Me.lblHoldCurrentUnits.Text = "Apk"
        '
        'lblRunCurrentUnits
        '
        Me.lblRunCurrentUnits.AutoSize = True
        Me.lblRunCurrentUnits.Location = New System.Drawing.Point(166, 520)
        Me.lblRunCurrentUnits.Name = "lblRunCurrentUnits"
        Me.lblRunCurrentUnits.Size = New System.Drawing.Size(26, 13)
        Me.lblRunCurrentUnits.TabIndex = 43
        Me.lblRunCurrentUnits.Text = "Apk"
        '
        'lblSpeedUnits
        '
        Me.lblSpeedUnits.AutoSize = True
        Me.lblSpeedUnits.Location = New System.Drawing.Point(166, 494)
        Me.lblSpeedUnits.Name = "lblSpeedUnits"
        Me.lblSpeedUnits.Size = New System.Drawing.Size(40, 13)
        Me.lblSpeedUnits.TabIndex = 42
        Me.lblSpeedUnits.Text = "in/sec "
        '
        'lblDistanceUnits
        '
        Me.lblDistanceUnits.AutoSize = True
        Me.lblDistanceUnits.Location = New System.Drawing.Point(166, 468)
        Me.lblDistanceUnits.Name = "lblDistanceUnits"
        Me.lblDistanceUnits.Size = New System.Drawing.Size(15, 13)
        Me.lblDistanceUnits.TabIndex = 41
        Me.lblDistanceUnits.Text = "in"
        '
        'tbHoldCurrent
        '
        Me.tbHoldCurrent.Location = New System.Drawing.Point(99, 542)
        Me.tbHoldCurrent.Name = "tbHoldCurrent"
        Me.tbHoldCurrent.Size = New System.Drawing.Size(61, 20)
        Me.tbHoldCurrent.TabIndex = 3
        '
        'tbRunCurrent
        '
        Me.tbRunCurrent.Location = New System.Drawing.Point(99, 516)
        Me.tbRunCurrent.Name = "tbRunCurrent"
        Me.tbRunCurrent.Size = New System.Drawing.Size(61, 20)
        Me.tbRunCurrent.TabIndex = 2
        '
        'tbSpeed
        '
        Me.tbSpeed.Location = New System.Drawing.Point(99, 492)
        Me.tbSpeed.Name = "tbSpeed"
        Me.tbSpeed.Size = New System.Drawing.Size(61, 20)
        Me.tbSpeed.TabIndex = 1
        '
        'tbDistance
        '
        Me.tbDistance.Location = New System.Drawing.Point(99, 466)
        Me.tbDistance.Name = "tbDistance"
        Me.tbDistance.Size = New System.Drawing.Size(61, 20)
        Me.tbDistance.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(20, 546)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(66, 13)
        Me.Label10.TabIndex = 40
        Me.Label10.Text = "Hold Current"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(21, 520)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 39
        Me.Label3.Text = "Run Current"
        '
        'lblSpeed
        '
        Me.lblSpeed.AutoSize = True
        Me.lblSpeed.Location = New System.Drawing.Point(21, 494)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(38, 13)
        Me.lblSpeed.TabIndex = 38
        Me.lblSpeed.Text = "Speed"
        '
        'lblDistance
        '
        Me.lblDistance.AutoSize = True
        Me.lblDistance.Location = New System.Drawing.Point(21, 468)
        Me.lblDistance.Name = "lblDistance"
        Me.lblDistance.Size = New System.Drawing.Size(49, 13)
        Me.lblDistance.TabIndex = 37
        Me.lblDistance.Text = "Distance"
        '
        'tbDeceli
        '
        Me.tbDeceli.Location = New System.Drawing.Point(325, 546)
        Me.tbDeceli.Name = "tbDeceli"
        Me.tbDeceli.Size = New System.Drawing.Size(61, 20)
        Me.tbDeceli.TabIndex = 8
        '
        'tbAcceli
        '
        Me.tbAcceli.Location = New System.Drawing.Point(325, 520)
        Me.tbAcceli.Name = "tbAcceli"
        Me.tbAcceli.Size = New System.Drawing.Size(61, 20)
        Me.tbAcceli.TabIndex = 7
        '
        'lblEndSpeedUnits
        '
        Me.lblEndSpeedUnits.AutoSize = True
        Me.lblEndSpeedUnits.Location = New System.Drawing.Point(392, 549)
        Me.lblEndSpeedUnits.Name = "lblEndSpeedUnits"
        Me.lblEndSpeedUnits.Size = New System.Drawing.Size(26, 13)
        Me.lblEndSpeedUnits.TabIndex = 177
        Me.lblEndSpeedUnits.Text = "Apk"
        '
        'lblStartSpeedUnits
        '
        Me.lblStartSpeedUnits.AutoSize = True
        Me.lblStartSpeedUnits.Location = New System.Drawing.Point(392, 523)
        Me.lblStartSpeedUnits.Name = "lblStartSpeedUnits"
        Me.lblStartSpeedUnits.Size = New System.Drawing.Size(26, 13)
        Me.lblStartSpeedUnits.TabIndex = 176
        Me.lblStartSpeedUnits.Text = "Apk"
        '
        'lblDecelRateUnits
        '
        Me.lblDecelRateUnits.AutoSize = True
        Me.lblDecelRateUnits.Location = New System.Drawing.Point(392, 497)
        Me.lblDecelRateUnits.Name = "lblDecelRateUnits"
        Me.lblDecelRateUnits.Size = New System.Drawing.Size(59, 13)
        Me.lblDecelRateUnits.TabIndex = 175
        Me.lblDecelRateUnits.Text = "in/sec/sec"
        '
        'lblAccelRateUnits
        '
        Me.lblAccelRateUnits.AutoSize = True
        Me.lblAccelRateUnits.Location = New System.Drawing.Point(392, 471)
        Me.lblAccelRateUnits.Name = "lblAccelRateUnits"
        Me.lblAccelRateUnits.Size = New System.Drawing.Size(59, 13)
        Me.lblAccelRateUnits.TabIndex = 174
        Me.lblAccelRateUnits.Text = "in/sec/sec"
        '
        'tbDecelRate
        '
        Me.tbDecelRate.Location = New System.Drawing.Point(325, 494)
        Me.tbDecelRate.Name = "tbDecelRate"
        Me.tbDecelRate.Size = New System.Drawing.Size(61, 20)
        Me.tbDecelRate.TabIndex = 6
        '
        'tbAccelRate
        '
        Me.tbAccelRate.Location = New System.Drawing.Point(325, 468)
        Me.tbAccelRate.Name = "tbAccelRate"
        Me.tbAccelRate.Size = New System.Drawing.Size(61, 20)
        Me.tbAccelRate.TabIndex = 5
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(246, 549)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 13)
        Me.Label12.TabIndex = 173
        Me.Label12.Text = "Decel Current"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(246, 523)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 13)
        Me.Label11.TabIndex = 172
        Me.Label11.Text = "Accel Current"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(245, 497)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(61, 13)
        Me.Label7.TabIndex = 171
        Me.Label7.Text = "Decel Rate"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(246, 471)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 170
        Me.Label5.Text = "Accel Rate"
        '
        'lblDelayTimeUnits
        '
        Me.lblDelayTimeUnits.AutoSize = True
        Me.lblDelayTimeUnits.Location = New System.Drawing.Point(165, 588)
        Me.lblDelayTimeUnits.Name = "lblDelayTimeUnits"
        Me.lblDelayTimeUnits.Size = New System.Drawing.Size(24, 13)
        Me.lblDelayTimeUnits.TabIndex = 182
        Me.lblDelayTimeUnits.Text = "sec"
        '
        'tbDelayTime
        '
        Me.tbDelayTime.Location = New System.Drawing.Point(99, 584)
        Me.tbDelayTime.Name = "tbDelayTime"
        Me.tbDelayTime.Size = New System.Drawing.Size(61, 20)
        Me.tbDelayTime.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 588)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 13)
        Me.Label4.TabIndex = 181
        Me.Label4.Text = "Delay Time"
        '
        'lblAverageUnits
        '
        Me.lblAverageUnits.AutoSize = True
        Me.lblAverageUnits.Location = New System.Drawing.Point(796, 473)
        Me.lblAverageUnits.Name = "lblAverageUnits"
        Me.lblAverageUnits.Size = New System.Drawing.Size(15, 13)
        Me.lblAverageUnits.TabIndex = 188
        Me.lblAverageUnits.Text = "in"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(621, 474)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(24, 13)
        Me.Label18.TabIndex = 187
        Me.Label18.Text = "sec"
        '
        'lblAverage
        '
        Me.lblAverage.BackColor = System.Drawing.SystemColors.Window
        Me.lblAverage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAverage.Location = New System.Drawing.Point(730, 469)
        Me.lblAverage.Name = "lblAverage"
        Me.lblAverage.Size = New System.Drawing.Size(61, 20)
        Me.lblAverage.TabIndex = 186
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(651, 473)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(81, 13)
        Me.Label16.TabIndex = 185
        Me.Label16.Text = "Average Speed"
        '
        'lblTime
        '
        Me.lblTime.BackColor = System.Drawing.SystemColors.Window
        Me.lblTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTime.Location = New System.Drawing.Point(555, 470)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(61, 20)
        Me.lblTime.TabIndex = 184
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(477, 474)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(57, 13)
        Me.Label13.TabIndex = 183
        Me.Label13.Text = "Total Time"
        '
        'btnPlot
        '
        Me.btnPlot.Location = New System.Drawing.Point(598, 626)
        Me.btnPlot.Name = "btnPlot"
        Me.btnPlot.Size = New System.Drawing.Size(75, 23)
        Me.btnPlot.TabIndex = 15
        Me.btnPlot.Text = "Plot"
        Me.btnPlot.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(679, 626)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 16
        Me.cmdSave.Text = "&Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(760, 626)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrint.TabIndex = 17
        Me.cmdPrint.Text = "&Print"
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'btnExecute
        '
        Me.btnExecute.Location = New System.Drawing.Point(25, 626)
        Me.btnExecute.Name = "btnExecute"
        Me.btnExecute.Size = New System.Drawing.Size(156, 23)
        Me.btnExecute.TabIndex = 13
        Me.btnExecute.Text = "Scope It !"
        Me.btnExecute.UseVisualStyleBackColor = True
        '
        'IntervalTimer
        '
        Me.IntervalTimer.Interval = 25
        '
        'PrintForm1
        '
        Me.PrintForm1.DocumentName = "document"
        Me.PrintForm1.Form = Me
        Me.PrintForm1.PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter
        Me.PrintForm1.PrinterSettings = CType(resources.GetObject("PrintForm1.PrinterSettings"), System.Drawing.Printing.PrinterSettings)
        Me.PrintForm1.PrintFileName = Nothing
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.ComboBox3)
        Me.GroupBox1.Controls.Add(Me.ComboBox2)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GroupBox1.Location = New System.Drawing.Point(480, 523)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(361, 54)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Graph Data Selection"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(192, 27)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(42, 13)
        Me.Label9.TabIndex = 197
        Me.Label9.Text = "Y2-Axis"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(11, 26)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 13)
        Me.Label8.TabIndex = 197
        Me.Label8.Text = "Y-axis"
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"None", "Position Error", "Velocity Error", "Torque Current", "Commanded Velocity", "Actual Velocity", "Commanded Position", "Actual Position", "Drive Voltage", "Phase rms Voltage", "Reserved"})
        Me.ComboBox3.Location = New System.Drawing.Point(234, 23)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox3.TabIndex = 11
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"None", "Position Error", "Velocity Error", "Torque Current", "Commanded Velocity", "Actual Velocity", "Commanded Position", "Actual Position", "Drive Voltage", "Phase rms Voltage", "Reserved"})
        Me.ComboBox2.Location = New System.Drawing.Point(53, 23)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox2.TabIndex = 10
        '
        'Chart1
        '
        ChartArea1.AlignmentOrientation = System.Windows.Forms.DataVisualization.Charting.AreaAlignmentOrientations.All
        ChartArea1.AxisX.IsLabelAutoFit = False
        ChartArea1.AxisX.LabelStyle.Interval = 0
        ChartArea1.AxisX.LabelStyle.IntervalOffset = 0
        ChartArea1.AxisX.Minimum = 0
        ChartArea1.AxisX2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea1.AxisY2.Title = "grdgfdgfd"
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Legend1.Alignment = System.Drawing.StringAlignment.Far
        Legend1.BackColor = System.Drawing.Color.White
        Legend1.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.Center
        Legend1.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend1.IsTextAutoFit = False
        Legend1.LegendItemOrder = System.Windows.Forms.DataVisualization.Charting.LegendItemOrder.ReversedSeriesOrder
        Legend1.Name = "Legend1"
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Location = New System.Drawing.Point(24, 12)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Size = New System.Drawing.Size(811, 432)
        Me.Chart1.TabIndex = 199
        Me.Chart1.Text = "Chart1"
        Title1.BackColor = System.Drawing.Color.DodgerBlue
        Title1.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.VerticalCenter
        Title1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!)
        Title1.Name = "Title1"
        Title1.TextOrientation = System.Windows.Forms.DataVisualization.Charting.TextOrientation.Horizontal
        Me.Chart1.Titles.Add(Title1)
        '
        'bt_AdjustGains
        '
        Me.bt_AdjustGains.Location = New System.Drawing.Point(395, 626)
        Me.bt_AdjustGains.Name = "bt_AdjustGains"
        Me.bt_AdjustGains.Size = New System.Drawing.Size(107, 23)
        Me.bt_AdjustGains.TabIndex = 200
        Me.bt_AdjustGains.Text = "Adjust Gains"
        Me.bt_AdjustGains.UseVisualStyleBackColor = True
        '
        'bt_EStop
        '
        Me.bt_EStop.Location = New System.Drawing.Point(187, 626)
        Me.bt_EStop.Name = "bt_EStop"
        Me.bt_EStop.Size = New System.Drawing.Size(75, 23)
        Me.bt_EStop.TabIndex = 201
        Me.bt_EStop.Text = "E-Stop"
        Me.bt_EStop.UseVisualStyleBackColor = True
        '
        'FormOscilliscope
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(862, 663)
        Me.Controls.Add(Me.bt_EStop)
        Me.Controls.Add(Me.bt_AdjustGains)
        Me.Controls.Add(Me.Chart1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnExecute)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.btnPlot)
        Me.Controls.Add(Me.lblAverageUnits)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.lblAverage)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.lblDelayTimeUnits)
        Me.Controls.Add(Me.tbDelayTime)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.tbDeceli)
        Me.Controls.Add(Me.tbAcceli)
        Me.Controls.Add(Me.lblEndSpeedUnits)
        Me.Controls.Add(Me.lblStartSpeedUnits)
        Me.Controls.Add(Me.lblDecelRateUnits)
        Me.Controls.Add(Me.lblAccelRateUnits)
        Me.Controls.Add(Me.tbDecelRate)
        Me.Controls.Add(Me.tbAccelRate)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblHoldCurrentUnits)
        Me.Controls.Add(Me.lblRunCurrentUnits)
        Me.Controls.Add(Me.lblSpeedUnits)
        Me.Controls.Add(Me.lblDistanceUnits)
        Me.Controls.Add(Me.tbHoldCurrent)
        Me.Controls.Add(Me.tbRunCurrent)
        Me.Controls.Add(Me.tbSpeed)
        Me.Controls.Add(Me.tbDistance)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblSpeed)
        Me.Controls.Add(Me.lblDistance)
        Me.Controls.Add(Me.btClose)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormOscilliscope"
        Me.Text = "Move Oscilliscope"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


#End Region
End Class
