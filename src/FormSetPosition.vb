Option Explicit On
Imports IDEA_GUI.cUtilities

''' <summary>
''' Set position step dialog: sets the internal position of the drive.
''' </summary>
Public Class FormSetPosition

    ''' <summary>
    ''' Taken from tbPosition on Load; validateForm restores every top-level TextBox to it before
    ''' rechecking.
    ''' </summary>
    Dim origColor As Color                          ' enables background color to be reset after error
    Dim errColor As Color                           ' set color of background upon error
    Dim validation As New cValidator                ' class for form validation
    Public EntryMode As ENTRY_MODE                  ' data entry mode state variable
    Dim enterButton As BUTTON                       ' the button validateLabel is told about

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FormSetPosition_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CenterToParent()
        Try
            origColor = tbPosition.BackColor
            errColor = Color.LightSalmon
            Me.Icon = gFormIcon
            ' The position is entered in the current user units, which are shown beside the box.
            lblPositionUnits.Text = gUnitsText

            ' The command StartEntry returns supplies the starting position, and the tooltip is
            ' set afterwards.
            LoadValues(StartEntry(EntryMode, gSetPositionLV, btnOK, btnCancel, tbLabel, tbComment, enterButton))

            Me.ToolTip1.SetToolTip(tbPosition, validation.PositionRange)
        Catch ex As Exception
            Me.Close()
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("Unable to configure the form.", "Error in FormSetPosition", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub FormSetPosition_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = vbCr Then 'accept form (click the action button) when the "Enter" key is pressed
            btnOK_Click(sender, e)
            e.Handled = True
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            If validateForm() = False Then Exit Sub

            Select Case EntryMode
                ' Execute mode sends the position to the drive at once without saving and keeps
                ' the dialog open; gSetPositionLV is then rebuilt from the typed text with a blank
                ' label and comment.
                Case ENTRY_MODE.EXECUTE_ITEM
                    Dim cmd As New cCommand
                    ' The text is passed as typed; the only conversion shown in this form is
                    ' LoadValues turning a stored value back into a distance.
                    cmd.CreateSetPositionCommandFromForm(tbPosition.Text, "", "")
                    gCommManager.ExecuteCommand(cmd.GetCommand())
                    gSetPositionLV.CreateSetPositionCommandFromForm(tbPosition.Text, "", "")
                Case Else
                    Dim cmd As New cCommand
                    cmd.CreateSetPositionCommandFromForm(tbPosition.Text, tbLabel.Text, tbComment.Text)
                    SaveStep(cmd, EntryMode)
                    ' Editing leaves gSetPositionLV unchanged; a new entry replaces it.
                    If EntryMode <> ENTRY_MODE.EDIT_ITEM Then gSetPositionLV.CreateSetPositionCommandFromForm(tbPosition.Text, "", "")
                    Me.Close()
            End Select
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred while saving the position.", "Error in FormSetPosition", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LoadValues(ByVal command As cCommand)
        Try
            ' An empty stored position leaves the box empty instead of being converted; otherwise
            ' Convert64thStepsToDistance turns the stored value into the distance shown.
            If command.Position <> "" Then tbPosition.Text = Convert64thStepsToDistance(command.Position).ToString Else tbPosition.Text = ""
        Catch ex As Exception
            ' A conversion error is only logged, so the dialog opens with whatever text the box
            ' already had.
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
        End Try
    End Sub

    Private Function validateForm() As Boolean
        Dim error_in_data As Boolean = False

        For Each c As Control In Me.Controls
            If TypeOf c Is TextBox Then c.BackColor = origColor
        Next c

        ' The position and the label/comment are both checked before the result is returned, so
        ' both can be marked at once.
        CheckField(validation.validatePosition(tbPosition.Text), tbPosition, errColor, error_in_data)
        CheckLabelAndComment(tbLabel, tbComment, enterButton, errColor, error_in_data)

        Return Not error_in_data
    End Function

End Class
