Option Explicit On

''' <summary>
''' Encoder configuration step dialog (stepper): position feedback, dead band and stall detection.
''' A stall interrupt priority of 0 to 4 jumps to the chosen label; Off is sent as 10.
''' </summary>
Public Class FormEncoder

    Dim origColor As Color                          ' enables background color to be reset after error
    Dim errColor As Color                           ' set color of background upon error
    Dim validation As New cValidator                ' class for form validation
    Public EntryMode As ENTRY_MODE                  ' data entry mode state variable
    Dim enterButton As BUTTON                       ' the button validateLabel is told about
    Const PRIORITY_OFF As Integer = 5               ' index of "Off" in cmbPriority

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FormEncoder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CenterToParent()
        Try
            origColor = tbResolution.BackColor
            errColor = Color.LightSalmon
            Me.Icon = gFormIcon
            lblDeadBandUnits.Text = gUnitsText

            ' The stall interrupt can jump to any labelled step of the program.
            FillDestinationLabels(cmbDestinationLabel, "", False)

            LoadValues(StartEntry(EntryMode, gEncoderConfigLV, btnOK, btnCancel, tbLabel, tbComment, enterButton))
            If EntryMode = ENTRY_MODE.EXECUTE_ITEM Then
                ' Outside a program there is no label to jump to.
                cmbPriority.SelectedIndex = PRIORITY_OFF
                cmbPriority.Enabled = False
            End If
            UpdateEnabled()

            ' Setup mouse-over hints.
            Me.ToolTip1.SetToolTip(tbResolution, validation.ResolutionRange)
            Me.ToolTip1.SetToolTip(tbDeadBand, validation.DeadBandRange)
            Me.ToolTip1.SetToolTip(tbStallHunts, validation.AttemptsRange)
        Catch ex As Exception
            Me.Close()
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("Unable to configure the form.", "Error in FormEncoder", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub FormEncoder_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = vbCr Then 'accept form (click the action button) when the "Enter" key is pressed
            btnOK_Click(sender, e)
            e.Handled = True
        End If
    End Sub

    Private Sub Option_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEncoderEnabled.CheckedChanged, chkDeadBand.CheckedChanged, chkStall.CheckedChanged, cmbPriority.SelectedIndexChanged
        UpdateEnabled()
    End Sub

    ' Only the settings that take effect can be edited.
    Private Sub UpdateEnabled()
        Dim enc As Boolean = chkEncoderEnabled.Checked
        tbResolution.Enabled = enc
        chkDeadBand.Enabled = enc
        tbDeadBand.Enabled = enc And chkDeadBand.Checked
        chkStall.Enabled = enc
        tbStallHunts.Enabled = enc And chkStall.Checked
        cmbPriority.Enabled = enc And chkStall.Checked And EntryMode <> ENTRY_MODE.EXECUTE_ITEM
        cmbDestinationLabel.Enabled = cmbPriority.Enabled And cmbPriority.SelectedIndex <> PRIORITY_OFF
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            If validateForm() = False Then Exit Sub

            Select Case EntryMode
                Case ENTRY_MODE.EXECUTE_ITEM
                    Dim cmd As New cCommand
                    BuildCommand(cmd, "", "")
                    gCommManager.ExecuteCommand(cmd.GetCommand())
                    BuildCommand(gEncoderConfigLV, "", "")
                Case Else
                    Dim cmd As New cCommand
                    BuildCommand(cmd, tbLabel.Text, tbComment.Text)
                    SaveStep(cmd, EntryMode)
                    If EntryMode <> ENTRY_MODE.EDIT_ITEM Then BuildCommand(gEncoderConfigLV, "", "")
                    Me.Close()
            End Select
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred while saving the encoder settings.", "Error in FormEncoder", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function Priority() As Integer
        If cmbPriority.SelectedIndex < 0 Or cmbPriority.SelectedIndex = PRIORITY_OFF Then Return 10
        Return cmbPriority.SelectedIndex
    End Function

    Private Sub BuildCommand(ByVal cmd As cCommand, ByVal label As String, ByVal comment As String)
        Dim destination As String = ""
        If Priority() < 10 Then destination = cmbDestinationLabel.Text
        ' The motor resolution is the part number's, which cCommand.Convert also writes.
        cmd.CreateEncoderConfigCommandFromForm(label, comment, tbDeadBand.Text, tbStallHunts.Text, chkDeadBand.Checked, chkStall.Checked, chkEncoderEnabled.Checked, tbResolution.Text, gMotorRes, Priority(), destination)
    End Sub

    Private Sub LoadValues(ByVal command As cCommand)
        Try
            Dim db As Double
            chkEncoderEnabled.Checked = command.EncoderEnabled
            tbResolution.Text = command.Resolution
            chkDeadBand.Checked = command.DeadBandEnabled
            ' The dead band is held in 64ths of a step; it is shown in the units of the form.
            If Double.TryParse(command.DeadBand, db) Then tbDeadBand.Text = (db * gResolution / 64).ToString
            chkStall.Checked = command.StallEnabled
            tbStallHunts.Text = command.StallHunts
            If command.InterruptEnabled And command.EncoderPriority < PRIORITY_OFF Then
                cmbPriority.SelectedIndex = command.EncoderPriority
            Else
                cmbPriority.SelectedIndex = PRIORITY_OFF
            End If
            cmbDestinationLabel.SelectedItem = command.DestinationLabel
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
        End Try
    End Sub

    Private Function validateForm() As Boolean
        Dim error_in_data As Boolean = False

        For Each c As Control In Me.Controls
            If TypeOf c Is TextBox Then c.BackColor = origColor
        Next c
        cmbDestinationLabel.BackColor = origColor

        If chkEncoderEnabled.Checked Then
            CheckField(validation.validateResolution(tbResolution.Text), tbResolution, errColor, error_in_data)
            If chkDeadBand.Checked Then CheckField(validation.validateDeadBand(tbDeadBand.Text), tbDeadBand, errColor, error_in_data)
            CheckField(validation.validateAttempts(tbStallHunts.Text, chkStall.Checked), tbStallHunts, errColor, error_in_data)
            If chkStall.Checked And Priority() < 10 Then CheckField(validation.validateDestinationLabel(cmbDestinationLabel.Text), cmbDestinationLabel, errColor, error_in_data)
        End If
        CheckLabelAndComment(tbLabel, tbComment, enterButton, errColor, error_in_data)

        Return Not error_in_data
    End Function

End Class
