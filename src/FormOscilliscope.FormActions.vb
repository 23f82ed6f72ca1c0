' Sets up the oscilloscope form and closes it from its Close button. On load it centres the form,
' stores the text box's original colour and an error colour, and relabels the units for BLDC mode.
' It then fills the fields, adds range tooltips and shows or hides controls by mode. Any exception
' during setup closes the form, logs a warning and tells the user.
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports System.Math
Partial Public Class FormOscilliscope
    Inherits System.Windows.Forms.Form

#Region "Form actions"
    Private Sub btClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClose.Click
        Me.Close()
    End Sub

    Private Sub FormOscilliscope_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CenterToParent()
        Try
            ' Captured before anything can recolour the text box, so origColor holds the
            ' designer's background.
            origColor = tbDistance.BackColor
            errColor = Color.LightSalmon
            Me.Icon = gFormIcon

            ' Comparison binds tighter than And, so each branch needs BLDCmode plus a matching
            ' unit; any other combination keeps the designer labels.
            If BLDCmode And gUnitsFlag = UNITS.RPM Then
                lblDistanceUnits.Text = gUnitsText
                lblAverageUnits.Text = gUnitsText & "/min"
                lblSpeedUnits.Text = gUnitsText & "/min"
                lblAccelRateUnits.Text = gUnitsText & "/min/min"
                lblDecelRateUnits.Text = gUnitsText & "/min/min"
                ' In BLDC mode the start and end speed fields hold currents in Arms, and the two
                ' ramp labels are renamed to match.
                lblStartSpeedUnits.Text = "Arms"
                lblEndSpeedUnits.Text = "Arms"
                Label11.Text = "Accel Current"
                Label12.Text = "Decel Current"
            ElseIf BLDCmode And gUnitsFlag = UNITS.RPS Then
                lblDistanceUnits.Text = gUnitsText
                lblAverageUnits.Text = gUnitsText & "/sec"
                lblSpeedUnits.Text = gUnitsText & "/sec"
                lblAccelRateUnits.Text = gUnitsText & "/sec/sec"
                lblDecelRateUnits.Text = gUnitsText & "/sec/sec"
                lblStartSpeedUnits.Text = "Arms"
                lblEndSpeedUnits.Text = "Arms"
                Label11.Text = "Accel Current"
                Label12.Text = "Decel Current"
            End If

            ' Runs after the labels are set and before the tooltips are attached.
            LoadValues(gExtendLV)

            ' Setup mouse-over hints.
            Me.ToolTip1.SetToolTip(tbAccelRate, validation.AccelRange)
            Me.ToolTip1.SetToolTip(tbDecelRate, validation.DecelRange)
            Me.ToolTip1.SetToolTip(tbDistance, validation.DistanceRange)
            Me.ToolTip1.SetToolTip(tbDelayTime, validation.DelayTimeRange)
            Me.ToolTip1.SetToolTip(tbHoldCurrent, validation.CurrentRange)
            Me.ToolTip1.SetToolTip(tbRunCurrent, validation.CurrentRange)
            Me.ToolTip1.SetToolTip(tbAcceli, validation.RampCurrentRange)
            Me.ToolTip1.SetToolTip(tbDeceli, validation.RampCurrentRange)
            Me.ToolTip1.SetToolTip(tbSpeed, validation.GetSpeedRange(0))
            ' The delay-time controls are hidden and the ramp-current boxes shown only in BLDC
            ' mode; otherwise the designer visibility stays.
            If BLDCmode = True Then
                Label4.Visible = False
                tbDelayTime.Visible = False
                lblDelayTimeUnits.Visible = False
                tbAcceli.Visible = True
                tbDeceli.Visible = True
            End If
            Chart1.ChartAreas.Item("ChartArea1").AxisX.Title = "Time [ seconds ]"
        Catch ex As Exception
            ' Close is requested first, then the failure is logged and the message box shown.
            Me.Close()
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("Unable to configure the form.", "Error in FormExtend", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Exit Sub
        End Try
    End Sub
#End Region
End Class
