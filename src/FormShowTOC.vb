''' <summary>
''' Shows the drive's table of contents as a three-column list and draws each entry as a page block
''' in a cTOCGraphic below the list. Each TOC row is a comma-separated string of name, start page
''' and end page, and the row for the current startup program is shown in bold. When list rows are
''' selected, the graphic highlights blocks by the same index. The list order and the order pages
''' are added to the graphic must therefore stay the same. Removing a program sends a delete command
''' and then rebuilds both views from a fresh TOC.
''' </summary>
Public Class FormShowTOC

    Private WithEvents mPages As cTOCGraphic

    Private Sub FormTOC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim lItem As ListViewItem
        Dim TOC() As String = Nothing
        Dim strings() As String = Nothing

        ' The graphic is created before the Try, so mPages exists for the selection and remove
        ' handlers even if reading the TOC throws. It sits below the list, two label heights
        ' lower, and has the list's width.
        mPages = New cTOCGraphic(Me, lvTOC.Location.X, lvTOC.Location.Y + lvTOC.Height + Label1.Height * 2, lvTOC.Width, 49, gPages)

        Try
            Me.Icon = gFormIcon

            'move the color boxes so they are next to the labels
            Me.RectangleShape1.Location = New Point(Me.Label2.Location.X - Me.RectangleShape1.Width - 1, Me.Label2.Location.Y)
            Me.RectangleShape2.Location = New Point(Me.Label3.Location.X - Me.RectangleShape2.Width - 1, Me.Label3.Location.Y)

            lvTOC.Columns.Add("Program Name", 136, HorizontalAlignment.Left)
            lvTOC.Columns.Add("Start Page", 100, HorizontalAlignment.Left)
            lvTOC.Columns.Add("End Page", 100, HorizontalAlignment.Left)

            Dim currentprog As String = gCommManager.GetCurrentStartupProgram
            TOC = gCommManager.GetTOC

            'add the TOC information to the list
            For Each row As String In TOC
                ' A row with fewer than three fields throws on strings(1) or strings(2). The Catch
                ' then stops filling, and rows already added stay in the list.
                strings = row.Split(",")
                lItem = New ListViewItem(strings)
                'make the current startup program bold
                If strings(0) = currentprog Then
                    ' Bold is the only marker of the startup program that btnRemove_Click reads
                    ' later, so it decides which confirmation is shown.
                    lItem.Font = New System.Drawing.Font(lItem.Font, lItem.Font.Style Or System.Drawing.FontStyle.Bold)
                End If
                ' The graphic then gets the start page and a page count of end minus start plus
                ' one. For example, start 10 and end 12 give AddPage(10, 3).
                lvTOC.Items.Add(lItem)
                'add the information to the graphic
                mPages.AddPage(CInt(strings(1)), CInt(strings(2) - strings(1) + 1))
            Next

        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("Error - Unable to read IDEA drive TOC", "Error in Form ShowTOC", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub lvTOC_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvTOC.SelectedIndexChanged

        'clear all the highlighted pages in the graphic
        mPages.ClearHighlighted()

        'if anything is selected, highlight the pages selected
        If lvTOC.SelectedIndices.Count > 0 Then
            For i As Integer = 0 To lvTOC.SelectedIndices.Count - 1
                ' Selected indices are list positions, which match the order pages were added to
                ' the graphic, so each one names the right block.
                mPages.HighlightPage(lvTOC.SelectedIndices(i))
            Next
        End If

    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim removeCommand As New cCommand
        Dim inputResult As String

        Try
            ' The delete command is built from the first selected item before the user is asked.
            ' With nothing selected, SelectedItems(0) throws and the Catch shows the remove error.
            removeCommand.CreateDeleteProgram(lvTOC.SelectedItems(0).Text)
            If (lvTOC.SelectedItems(0).Font.Bold) Then ' check to see if the selected item is the Startup Program
                inputResult = MessageBox.Show("The selected program is the startup program, Continue?", _
                                              "Removing Startup Program", MessageBoxButtons.OKCancel, _
                                              MessageBoxIcon.Question)
                If (inputResult = DialogResult.Cancel) Then
                    Exit Sub
                End If
            Else
                inputResult = MessageBox.Show("Are you sure you wish to remove this program?", _
                                              "Remove Program?", MessageBoxButtons.OKCancel, _
                                              MessageBoxIcon.Exclamation)
                If (inputResult = DialogResult.Cancel) Then
                    Exit Sub
                End If
            End If

            ' The command is sent only after OK. UpdateTOC then rereads the TOC, so the list and
            ' graphic no longer show the removed program.
            gCommManager.ExecuteCommand(removeCommand.GetCommand)
            UpdateTOC()

        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to remove the program.", _
                            "Error in FormRemoveProgram", MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub UpdateTOC()
        Dim lItem As ListViewItem
        Dim TOC() As String = Nothing
        Dim strings() As String = Nothing

        Try
            ' The list and graphic are both cleared before refilling, so entries are not
            ' duplicated and list indices still match graphic pages.
            lvTOC.Items.Clear()
            mPages.ClearPages()
            Dim currentprog As String = gCommManager.GetCurrentStartupProgram
            TOC = gCommManager.GetTOC

            For Each row As String In TOC
                strings = row.Split(",")
                lItem = New ListViewItem(strings)
                'make the current startup program bold
                If strings(0) = currentprog Then
                    lItem.Font = New System.Drawing.Font(lItem.Font, lItem.Font.Style Or System.Drawing.FontStyle.Bold)
                End If
                lvTOC.Items.Add(lItem)
                'add the information to the graphic
                mPages.AddPage(CInt(strings(1)), CInt(strings(2) - strings(1) + 1))
            Next

        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("Error - Unable to read IDEA drive TOC", "Error in Form ShowTOC", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Leaves at most the given row selected, or none when index is negative, then gives the list
    ''' focus. An index at or beyond the item count throws.
    ''' </summary>
    Public Sub SelectIndex(ByVal index As Integer)
        lvTOC.SelectedIndices.Clear()
        If index >= 0 Then
            lvTOC.Items(index).Selected = True
        End If
        lvTOC.Select()
    End Sub

End Class
