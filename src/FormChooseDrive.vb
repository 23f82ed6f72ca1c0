Public Class FormChooseDrive

    Public chosenDrive As String
    Public aryDrive(,) As String    ' array of drives and holding amp limit

    Private Sub FormChooseDrive_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = gFormIcon

        Try
            ' Length counts every cell of the 2-D array, so halving it gives the row count only
            ' while each row has exactly two columns (name, limit); 3 drives give Length 6, so
            ' rows 0 To 2.
            For i As Integer = 0 To ((aryDrive.Length / 2) - 1)
                cmbDrives.Items.Add(aryDrive(i, 0))
                ' Ensures an item is selected, so SelectedIndex is not -1 when OK is pressed.
                cmbDrives.SelectedIndex = 0     ' so value of index is updated
            Next
        Catch ex As Exception
            Me.Close()
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("Unable to configure the form.", "Configuration Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    Private Sub FormChooseDrive_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' allow the Enter key to be used in addition to clicking on the btnOK control
        If e.KeyChar = vbCr Then     ' <enter>
            btnOK_Click(sender, e)
            e.Handled = True
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try
            chosenDrive = cmbDrives.Text
            ' Column 1 holds the limit in thousandths, so "2500" becomes 2.5.
            gDriveMaxCurrent = Double.Parse(aryDrive(cmbDrives.SelectedIndex, 1)) / 1000

            ' run through the command list for each element to make sure that current value is less than then max current of the device
            CheckMaxCurrent(gExtendLV)
            CheckMaxCurrent(gRetractLV)
            CheckMaxCurrent(gMoveToLV)
            CheckMaxCurrent(gContinuousMoveLV)
            CheckMaxCurrent(gProgrammableStopLV)
            CheckMaxCurrent(gImmediateStopLV)

            ' Reached only if every check succeeded; otherwise the form stays open.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("An error occurred while attempting to close the form.", "Choose Drive Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    Private Sub CheckMaxCurrent(ByRef command As cCommand)
        Dim temp As Double

        ' Only lowers values above the limit; text that does not parse is left unchanged.
        If Double.TryParse(command.RunCurrent, temp) Then
            If temp > gDriveMaxCurrent Then
                command.RunCurrent = gDriveMaxCurrent.ToString
            End If
        End If

        If Double.TryParse(command.HoldCurrent, temp) Then
            If temp > gDriveMaxCurrent Then
                command.HoldCurrent = gDriveMaxCurrent.ToString
            End If
        End If

        If Double.TryParse(command.DecelCurrent, temp) Then
            If temp > gDriveMaxCurrent Then
                command.DecelCurrent = gDriveMaxCurrent.ToString
            End If
        End If
    End Sub

End Class
