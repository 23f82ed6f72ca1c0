' Logs unhandled exceptions from the application domain and from Windows Forms threads to the
' event log as warnings, and lets Enter open the edit form for the selected program-list row. The
' Enter handler only acts when the program panel is visible and the list has focus. It records the
' chosen item in gSelectedListViewIndex before calling ShowEditFormAndUpdate.
Imports System.Threading

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Function will capture the System.AppDomein.UnhandledException event and write information to the event log.
    ''' </summary>
    Private Sub ExceptionHandler(ByVal sender As Object, ByVal e As System.UnhandledExceptionEventArgs)

        Dim vException As Exception = e.ExceptionObject

        gLog.WriteToEventLog(vException.Message, vException.StackTrace.ToString(), EventLogEntryType.Warning)

    End Sub

    ''' <summary>
    ''' Function will capture the Application.ThreadException event and write information to the event log.
    ''' </summary>
    Private Sub ThreadHandler(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)

        Dim vException As Exception = e.Exception

        gLog.WriteToEventLog(vException.Message, vException.StackTrace.ToString(), EventLogEntryType.Warning)

    End Sub

    Private Sub FormMain_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress

        ' In KeyPress, the Enter key arrives as the carriage-return character.
        If e.KeyChar = vbCr Then

            If pnlProgram.Visible And lvProgram.Focused Then

                Try
                    With lvProgram.SelectedItems

                        If .Count = 0 Then
                            gSelectedListViewIndex = -1
                        End If

                        If .Count > 0 Then
                            ' The index is parsed from the first subitem's text, not the row
                            ' position, so a row showing "7" sets 7; non-numeric text throws and
                            ' is caught below.
                            gSelectedListViewIndex = Convert.ToInt32(.Item(0).SubItems(0).Text)
                        End If

                        ' -1 means no selection, so Exit Try skips the edit form.
                        If gSelectedListViewIndex = -1 Then
                            Exit Try
                        End If
                    End With

                    ShowEditFormAndUpdate()

                Catch ex As Exception
                    gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
                    MessageBox.Show("An error occurred when selecting a program item.", "Program List Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            End If

            ' Enter is marked handled whenever it is pressed, even when the list was not focused.
            e.Handled = True

        End If

    End Sub

End Class
