Option Explicit On

''' <summary>
''' Encoder configuration step dialog for BLDC drives: only the encoder and its resolution (0 for
''' hall cell commutation); no dead band or stall detection. Sends the same command as
''' FormConfigGUIbldc does.
''' </summary>
Public Class FormEncoderBLDC

    Dim origColor As Color                          ' enables background color to be reset after error
    Dim errColor As Color                           ' set color of background upon error
    Dim validation As New cValidator                ' class for form validation
    Public EntryMode As ENTRY_MODE                  ' data entry mode state variable
    Dim enterButton As BUTTON                       ' the button validateLabel is told about

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FormEncoderBLDC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CenterToParent()
        Try
            ' The colour is read before any field is marked, so it is the normal background that
            ' validateForm puts back.
            origColor = tbResolution.BackColor
            errColor = Color.LightSalmon
            Me.Icon = gFormIcon

            ' StartEntry is given gEncoderConfigLV as the last values, and the command it returns
            ' fills the checkbox and resolution box.
            LoadValues(StartEntry(EntryMode, gEncoderConfigLV, btnOK, btnCancel, tbLabel, tbComment, enterButton))

            Me.ToolTip1.SetToolTip(tbResolution, validation.ResolutionRange)
        Catch ex As Exception
            Me.Close()
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("Unable to configure the form.", "Error in FormEncoderBLDC", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub FormEncoderBLDC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Enter takes the same path as btnOK, validation included; Handled keeps the key from
        ' going any further.
        If e.KeyChar = vbCr Then 'accept form (click the action button) when the "Enter" key is pressed
            btnOK_Click(sender, e)
            e.Handled = True
        End If
    End Sub

    Private Sub chkEncoderEnabled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEncoderEnabled.CheckedChanged
        ' The resolution only matters while the encoder is on, so the box is greyed out otherwise.
        tbResolution.Enabled = chkEncoderEnabled.Checked
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            If validateForm() = False Then Exit Sub

            ' EXECUTE_ITEM sends the command to the drive and leaves the dialog open for another
            ' try; every other mode saves a program step and closes.
            Select Case EntryMode
                Case ENTRY_MODE.EXECUTE_ITEM
                    Dim cmd As New cCommand
                    BuildCommand(cmd, "", "")
                    gCommManager.ExecuteCommand(cmd.GetCommand())
                    ' gEncoderConfigLV is rebuilt from the form, with an empty label and comment,
                    ' so the next opening starts from these entries.
                    BuildCommand(gEncoderConfigLV, "", "")
                Case Else
                    Dim cmd As New cCommand
                    BuildCommand(cmd, tbLabel.Text, tbComment.Text)
                    SaveStep(cmd, EntryMode)
                    ' Editing a step leaves the last values alone, so changing an existing step
                    ' does not alter the defaults for new ones.
                    If EntryMode <> ENTRY_MODE.EDIT_ITEM Then BuildCommand(gEncoderConfigLV, "", "")
                    Me.Close()
            End Select
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred while saving the encoder settings.", "Error in FormEncoderBLDC", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BuildCommand(ByVal cmd As cCommand, ByVal label As String, ByVal comment As String)
        ' Only the encoder switch and the resolution come from the form: dead band and stall hunts
        ' are "0", both are disabled, the motor resolution is 0, the priority is 10 (off, as in
        ' FormEncoder) and the destination is "0".
        cmd.CreateEncoderConfigCommandFromForm(label, comment, "0", "0", False, False, chkEncoderEnabled.Checked, tbResolution.Text, 0, 10, "0")
    End Sub

    Private Sub LoadValues(ByVal command As cCommand)
        chkEncoderEnabled.Checked = command.EncoderEnabled
        tbResolution.Text = command.Resolution
        ' Set here directly because assigning Checked its current value raises no CheckedChanged.
        tbResolution.Enabled = chkEncoderEnabled.Checked
    End Sub

    Private Function validateForm() As Boolean
        Dim error_in_data As Boolean = False

        ' Each direct child text box loses its error colour first, so a field corrected since the
        ' last try is no longer shown red.
        For Each c As Control In Me.Controls
            If TypeOf c Is TextBox Then c.BackColor = origColor
        Next c

        If chkEncoderEnabled.Checked And Not validation.validateResolution(tbResolution.Text) Then
            tbResolution.BackColor = errColor
            error_in_data = True
        End If
        CheckLabelAndComment(tbLabel, tbComment, enterButton, errColor, error_in_data)

        Return Not error_in_data
    End Function

End Class
