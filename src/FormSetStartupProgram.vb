' Lets the user view and change the device's startup program through gCommManager. On load it
' shows the current startup program in bold, or "No Startup Program" when that is empty. It then
' fills the combo box with a fixed "No Startup Program" entry followed by the name from each TOC
' entry. Confirming with the Select button or Enter writes the choice back and closes the form,
' sending an empty string for the first entry. Errors are logged as warnings and shown in a
' message box.
Imports System.Windows.Forms

Public Class FormSetStartupProgram

    Private Sub FormSetStartupProgram_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Enter runs the same code as the Select button, and marking the key handled stops any
        ' further default processing of it.
        If e.KeyChar = vbCr Then

            btnSelect_Click(sender, e)
            e.Handled = True

        End If

    End Sub

    Private Sub FormSetStartupProgram_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim aTOC() As String = Nothing
        Dim aEntry() As String = Nothing
        Dim TOCEntry As String

        Try
            Me.Icon = gFormIcon

            aTOC = gCommManager.GetTOC()

            lblCurrentStartupProgram.Text = gCommManager.GetCurrentStartupProgram()
            ' Add fontstyle bold to lblCurrentStartupProgram so that it stands out
            lblCurrentStartupProgram.Font = New Font(lblCurrentStartupProgram.Font, lblCurrentStartupProgram.Font.Style Or System.Drawing.FontStyle.Bold)

            If lblCurrentStartupProgram.Text = "" Then
                lblCurrentStartupProgram.Text = "No Startup Program"
            End If

            ' Hardcode the first entry as 'No Startup Program'
            cmbSetStartupProgram.Items.Add("No Startup Program")

            ' Only the text before the first comma of each TOC entry is shown, and an entry with
            ' no comma is added whole. Because of the fixed first item, combo index n matches
            ' aTOC(n-1).
            For Each TOCEntry In aTOC
                aEntry = TOCEntry.Split(",")
                cmbSetStartupProgram.Items.Add(aEntry(0))
            Next


        Catch ex As Exception
            ' A failure partway through leaves the combo box holding only the entries added before
            ' it.
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("Error - Unable to read IDEA drive TOC", "Error in Form FormSetStartupProgram", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        Dim strReturnMessage As String = ""

        Try
            ' Nothing chosen yet: the dialog stays open and the startup program is left as it is.
            If cmbSetStartupProgram.SelectedIndex = -1 Then Exit Sub
            If cmbSetStartupProgram.SelectedIndex = 0 Then
                ' reset for device to come up in blank state
                gCommManager.SetCurrentStartupProgram("")
            Else
                ' The displayed TOC name is sent, not the index.
                gCommManager.SetCurrentStartupProgram(cmbSetStartupProgram.Text)
            End If


            ' Reached only when the set call succeeds; after an exception the form stays open for
            ' another try.
            Me.Close()


        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occurred while attempting to set the startup program.", "Error in FormSetStartupProgram", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


End Class
