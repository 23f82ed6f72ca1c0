''' <summary>
''' Adds (NEW_ITEM) or edits (EDIT_ITEM) an Interrupt On Position step: the position, the label the
''' interrupt branches to (picked from the labels the program holds) and its priority. Priority
''' index 5 is "Off", which BuildIntOnPosition writes as priority 10; an Off step needs neither a
''' position nor a destination.
''' </summary>
Public Class FormIntOnPosition

    Public EntryMode As ENTRY_MODE                  ' data entry mode state variable
    Dim origColor As Color                          ' enables background color to be reset after error
    Dim errColor As Color                           ' set color of background upon error
    Dim enterButton As BUTTON                       ' the button btnOK and the Enter key stand for
    Const PRIORITY_OFF As Integer = 5               ' cmbPriority index of "Off"

    Private Sub FormIntOnPosition_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CenterToParent()
        Try
            Me.Icon = gFormIcon
            origColor = tbLabel.BackColor
            errColor = Color.LightSalmon
            lblPositionUnits.Text = gUnitsText

            Dim cmd As cCommand = StartEntry(EntryMode, gIntOnPosLV, btnOK, btnCancel, tbLabel, tbComment, enterButton)
            LoadValues(cmd, EntryMode = ENTRY_MODE.EDIT_ITEM)
            Me.ToolTip1.SetToolTip(tbPosition, New cValidator().PositionRange)
        Catch ex As Exception
            Me.Close()
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("Unable to configure the form.", "Error in FormIntOnPosition", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' The command holds the position in (rounded) 64th steps; the form shows it in user units.
    ''' </summary>
    Private Sub LoadValues(ByVal command As cCommand, ByVal pKeepMissing As Boolean)
        If command.Position <> "" Then
            tbPosition.Text = cUtilities.Convert64thStepsToDistance(command.Position).ToString
        Else
            tbPosition.Text = ""
        End If
        FillDestinationLabels(cmbDestinationLabel, command.DestinationLabel, pKeepMissing)
        cmbPriority.SelectedIndex = command.IntOnPosPriorityIndex
    End Sub

    Private Function validateForm() As Boolean
        Dim validation As New cValidator
        Dim error_in_data As Boolean = False

        Try
            tbPosition.BackColor = origColor
            cmbDestinationLabel.BackColor = origColor
            tbLabel.BackColor = origColor
            tbComment.BackColor = origColor

            If cmbPriority.SelectedIndex <> PRIORITY_OFF Then
                CheckField(validation.validatePosition(tbPosition.Text), tbPosition, errColor, error_in_data)
                CheckField(validation.validateDestinationLabel(cmbDestinationLabel.Text), cmbDestinationLabel, errColor, error_in_data)
            End If
            CheckLabelAndComment(tbLabel, tbComment, enterButton, errColor, error_in_data)
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occurred during validation, please verify all fields and resubmit.", "Error in FormIntOnPosition", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        Return Not error_in_data
    End Function

    Private Sub FillCommand(ByVal cmd As cCommand, ByVal pLabel As String, ByVal pComment As String)
        cmd.CreateIntOnPositionCommandFromForm(tbPosition.Text, cmbDestinationLabel.Text, cmbPriority.SelectedIndex, pLabel, pComment)
    End Sub

    ' An invalid field keeps the dialog open; SaveStep inserts or replaces the step.
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim cmd As cCommand

        Try
            If validateForm() = False Then Exit Sub

            cmd = New cCommand
            FillCommand(cmd, tbLabel.Text, tbComment.Text)
            SaveStep(cmd, EntryMode)
            If EntryMode <> ENTRY_MODE.EDIT_ITEM Then FillCommand(gIntOnPosLV, "", "")
            Me.Close()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to save the program step.", "Error in FormIntOnPosition", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FormIntOnPosition_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = vbCr Then
            btnOK_Click(sender, e)
            e.Handled = True
        End If
    End Sub
End Class
