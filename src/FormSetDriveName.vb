''' <summary>
''' Dialog that reads the drive's current numeric name through the shared comm manager and shows it
''' zero-padded. On OK it checks that the new name is 0 to 255 and sends a set-name command. In
''' addressed mode it then updates the global drive name. Failures are logged as warnings and shown
''' in a message box.
''' </summary>
Public Class FormSetDriveName

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FormSetDriveName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CenterToParent()
        Try
            Dim oldNameInt As Integer
            oldNameInt = gCommManager.ReadName
            ' For example, 7 displays as "007".
            lblOld.Text = oldNameInt.ToString.PadLeft(3, "0")
        Catch ex As Exception
            ' If reading the name fails, the dialog closes, then logs and reports the error.
            Me.Close()
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("Unable to configure the form.", "Error in FormSetDriveName", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try

            Dim intParseCheck As Integer = 0
            Dim validValue As Boolean = True
            Dim cmd As cCommand = New cCommand

            If Integer.TryParse(tbNew.Text, intParseCheck) Then
                ' The range is inclusive, so "256" and "-1" fail here; empty or non-numeric text
                ' fails TryParse instead.
                If intParseCheck < 0 Or intParseCheck > 255 Then
                    validValue = False
                End If
            Else
                validValue = False
            End If

            If validValue Then
                cmd.CreateSetNameCommand(intParseCheck)
                gCommManager.SendCommand(cmd.GetCommand)
                'becuase PIC18 collects some info from next GUI command
                If gCommMode = COMM_MODE.ADDRESSED Then
                    ' For example, 5 becomes "#005". This runs only if SendCommand returned
                    ' without throwing.
                    gDriveName = "#" & intParseCheck.ToString.PadLeft(3, "0")
                End If
                Me.Close()
            Else
                ' The dialog stays open so the user can correct the entry.
                MessageBox.Show("Please enter a drive designation between 0 and 255", "Incorrect drive designation", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occured while trying to send the command", "Error in FormSetDriveName", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
