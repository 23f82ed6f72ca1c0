Public Class FormRemoveProgram
    Private Sub FormRemoveProgram_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' With KeyPreview on, Enter from any control runs the same OK path, including the
        ' startup-program confirmation. Marking it handled stops further processing of the key.
        If e.KeyChar = vbCr Then
            btnOK_Click(sender, e)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Fills the list from the drive's table of contents. Clearing first also drops the designer's
    ''' placeholder entries. Any failure closes the dialog instead of showing it.
    ''' </summary>
    Private Sub FormRemoveProgram_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim vTOC() As String = Nothing
        Dim sParts() As String = Nothing

        Try

            ' Set the forms icon
            Me.Icon = gFormIcon

            ' Request the programs that have been sent with a TOC command
            vTOC = gCommManager.GetTOC

            ' Clear any programs
            cmbProgramToRemove.Items.Clear()

            ' Parse for the program names
            For Each sPart As String In vTOC
                ' Only the first comma-separated field is the program name. An entry with no comma
                ' is added whole.
                sParts = sPart.Split(","c)

                ' Add program name to the list
                Me.cmbProgramToRemove.Items.Add(sParts(0))
            Next

        Catch ex As Exception
            Me.Close()
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("Unable to configure the form.", "Error in FormRemoveProgram", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim oCommand As New cCommand
        Dim sStartupProgram As String
        Dim sResponse As String

        ' The startup check pads both names to 10 characters, so trailing spaces within that width
        ' are ignored. For example, "MAIN" matches "MAIN  ".
        Try

            ' Get the startup program in the IDEA drive
            sStartupProgram = gCommManager.GetCurrentStartupProgram

            ' Check if the selected program to remove is the startup program
            If sStartupProgram.PadRight(10) = cmbProgramToRemove.Text.PadRight(10) Then
                sResponse = MessageBox.Show("The selected program is the startup program, Continue?", "Removing Startup Program", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)

                ' Check if the user selected cancel
                If sResponse = DialogResult.Cancel Then
                    ' Cancel leaves the dialog open and sends nothing to the drive.
                    Exit Sub
                End If
            End If

            ' Build the SK command
            oCommand.CreateDeleteProgram(cmbProgramToRemove.Text)

            ' Send the command that will remove the selected program
            gCommManager.ExecuteCommand(oCommand.GetCommand)

            ' close the form
            Me.Close()

        Catch ex As Exception
            ' On failure the dialog stays open so the user can retry or cancel.
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to remove the program.", _
                            "Error in FormRemoveProgram", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End Try

    End Sub
End Class
