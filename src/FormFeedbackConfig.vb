''' <summary>
''' Dialog that reads the drive's feedback configuration, lets the user change it, and sends it back
''' as a single set command. On load, the comma-separated reply selects the combo boxes and the
''' radio button. Their change handlers copy each choice into the four integer fields and refresh a
''' preview of the command string. OK validates those fields and then builds and sends the command,
''' so the fields, not the controls, hold what is sent. A 100 ms timer rereads the configuration and
''' shows its fifth value, and OK, Cancel and a failed read all stop it.
''' </summary>
Public Class FormFeedbackConfig
    ''' <summary>
    ''' Filled only by the change handlers below and read by OK and updateString; the two directions
    ''' and Complement already pass validation at their initial 0.
    ''' </summary>
    Dim HallState, HallDirection, EncDirection, Complement As Integer
    Dim Flip As Boolean
    Private Sub FormHallCellConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Show Form in center of mainform
        Me.CenterToParent()
        lString.Visible = gViewString
        tbString.Visible = gViewString

        ' CheckedChanged fires only on a real change, so a reply of 0 later leaves the handler
        ' silent and Complement at its initial 0.
        rbComplement.Checked = False

        'clear data on GUI
        tbRotorPositionQ.Text = ""

        'Setup timer
        Timer1.Interval = 100
        Timer1.Enabled = True
        Timer1.Start()

        Dim cell() As String

        'Get parameters from controller and display them
        Try
            Dim response As String = ""
            ' The reply must hold at least five comma-separated fields: fields 0 to 3 are used
            ' here and field 4 by the timer.
            response = gCommManager.ReadFeedbackConfig

            cell = response.Split(CChar(","))

            ' Only the two known spacing codes select an item, and selecting one raises its change
            ' handler, which stores HallState. Any other value leaves the box unselected,
            ' HallState stays 0, and OK refuses to send.
            If CInt(cell(0)) = 215642 Then
                cbHallSpacing.SelectedIndex = 1

            ElseIf CInt(cell(0)) = 213087 Then
                cbHallSpacing.SelectedIndex = 0
            End If

            ' A value other than 0 or 1 leaves the selection as it was; the next two fields behave
            ' the same way.
            If CInt(cell(1)) = 0 Then
                cbHallDirection.SelectedIndex = 0
            ElseIf CInt(cell(1)) = 1 Then
                cbHallDirection.SelectedIndex = 1
            End If

            If CInt(cell(2)) = 0 Then
                cbEncDirection.SelectedIndex = 0
            ElseIf CInt(cell(2)) = 1 Then
                cbEncDirection.SelectedIndex = 1
            End If

            If CInt(cell(3)) = 0 Then
                rbComplement.Checked = False
            ElseIf CInt(cell(3)) = 1 Then
                rbComplement.Checked = True
            End If

        Catch ex As Exception
            ' A short reply or a non-numeric field ends up here, and any selections made before
            ' the failing field remain.
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occured while trying to read from the drive", "Error in FormHallCellConfig", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'Disable timer
        Timer1.Stop()
        Timer1.Enabled = False

        Try
            Dim ParsOK As Boolean = True

            'Check all parameters; HallState stays 0 until a spacing is selected
            If HallState <= 0 Or HallState > 262143 Then
                ParsOK = False
            End If

            ' Not binds tighter than And, so the test is true only when the value is neither 0 nor
            ' 1.
            If Not HallDirection = 0 And Not HallDirection = 1 Then
                ParsOK = False
            End If

            If Not EncDirection = 0 And Not EncDirection = 1 Then
                ParsOK = False
            End If

            Try
                If Not Complement = 0 And Not Complement = 1 Then
                    ParsOK = False
                End If
            Catch ex As Exception

            End Try

            If ParsOK Then
                Dim command As New cCommand
                ' The arguments use the same order as the preview in updateString.
                command.CreateSetFeedbackConfigCommand(HallState, HallDirection, EncDirection, Complement)
                Dim s_command As String = command.GetCommand()

                gCommManager.SendCommand(s_command)

                ' The dialog closes only if SendCommand returns without throwing.
                Me.Close()
            Else
                MessageBox.Show("Please select a configuration and direction", "Incorrect Feedback Configuration", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occured while trying to send the command", "Error in FormHallCellConfig", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'Disable timer
        Timer1.Stop()
        Timer1.Enabled = False
        Me.Close()
    End Sub

    Private Sub FormHallCellConfig_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = vbCr Then
            ' Enter takes the same validation and send path as the OK button, and marking the key
            ' handled stops any further processing of it.
            btnOK_Click(sender, e)
            e.Handled = True
        End If
    End Sub

    Private Sub updateString()
        Try
            Dim pCommand As New cCommand
            pCommand.CreateSetFeedbackConfigCommand(HallState, HallDirection, EncDirection, Complement)
            Dim pCommandString As String = pCommand.GetCommand()

            ' Example: a built command of length 20 shows only its first 19 characters. An empty
            ' command makes Substring throw, the Catch ignores it, and the old text stays.
            tbString.Text = pCommandString.Substring(0, pCommandString.Length - 1)
        Catch ex As Exception
            'Probably invalid inputs in fields
        End Try

    End Sub

    Private Sub cbHallSpacing_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbHallSpacing.SelectedIndexChanged
        ' Index 0 maps to 213087 and index 1 to 215642, matching the mapping used on load.
        If cbHallSpacing.SelectedIndex = 0 Then
            HallState = 213087
        ElseIf cbHallSpacing.SelectedIndex = 1 Then
            HallState = 215642
        End If
        updateString()
    End Sub

    Private Sub cbHallDirection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbHallDirection.SelectedIndexChanged
        If cbHallDirection.SelectedIndex = 0 Then
            HallDirection = 0
        ElseIf cbHallDirection.SelectedIndex = 1 Then
            HallDirection = 1
        End If
        updateString()
    End Sub

    Private Sub cbEncDirection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbEncDirection.SelectedIndexChanged
        If cbEncDirection.SelectedIndex = 0 Then
            EncDirection = 0
        ElseIf cbEncDirection.SelectedIndex = 1 Then
            EncDirection = 1
        End If
        updateString()
    End Sub

    Private Sub rbComplement_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbComplement.CheckedChanged
        If rbComplement.Checked Then
            Complement = 1
        Else
            Complement = 0
        End If
        updateString()
    End Sub

    ''' <summary>
    ''' Each tick issues a full configuration read every 100 ms while the dialog is open, but only
    ''' the fifth field is shown.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim cell() As String

        'Get parameters from controller and display them
        Dim response As String = ""


        Try
            response = gCommManager.ReadFeedbackConfig
            cell = response.Split(CChar(","))
            ' Values 0 to 6 are shown in green and 7 in red. Any other value keeps the previous
            ' text and colour.
            Select Case Int(cell(4))
                Case 0
                    tbRotorPositionQ.Text = 0
                    tbRotorPositionQ.ForeColor = Color.Green
                Case 1
                    tbRotorPositionQ.Text = 1
                    tbRotorPositionQ.ForeColor = Color.Green
                Case 2
                    tbRotorPositionQ.Text = 2
                    tbRotorPositionQ.ForeColor = Color.Green
                Case 3
                    tbRotorPositionQ.Text = 3
                    tbRotorPositionQ.ForeColor = Color.Green
                Case 4
                    tbRotorPositionQ.Text = 4
                    tbRotorPositionQ.ForeColor = Color.Green
                Case 5
                    tbRotorPositionQ.Text = 5
                    tbRotorPositionQ.ForeColor = Color.Green
                Case 6
                    tbRotorPositionQ.Text = 6
                    tbRotorPositionQ.ForeColor = Color.Green
                Case 7
                    tbRotorPositionQ.Text = 7
                    tbRotorPositionQ.ForeColor = Color.Red
                Case Else

            End Select
        Catch ex As Exception
            ' One failed read stops polling for the rest of this dialog's life; only a new Load
            ' starts the timer again.
            Timer1.Stop()
            Timer1.Enabled = False
            tbRotorPositionQ.Text = "Error, Disabled"
            tbRotorPositionQ.ForeColor = Color.Black
        End Try

    End Sub
End Class
