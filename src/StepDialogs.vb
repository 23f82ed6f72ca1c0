''' <summary>
''' What the step dialogs do alike: readying their buttons for the entry mode, marking refused
''' fields, and putting the step into the program when Insert or Update is pressed.
''' </summary>
Module StepDialogs

    ''' <summary>
    ''' Sets a dialog's buttons for its entry mode: Update for the selected step, Execute (sent at
    ''' once, so no label or comment) or Insert. enterButton gets the button validateLabel is told
    ''' about. Update shows the selected step's label and comment; Insert starts them empty, since the
    ''' last-values command does not keep them. Returns the command the fields start from: the selected
    ''' step, else pLastValues.
    ''' </summary>
    Friend Function StartEntry(ByVal pEntryMode As ENTRY_MODE, ByVal pLastValues As cCommand, ByVal btnOK As System.Windows.Forms.Button, ByVal btnCancel As System.Windows.Forms.Button, _
                               ByVal tbLabel As TextBox, ByVal tbComment As TextBox, ByRef enterButton As BUTTON) As cCommand
        Select Case pEntryMode
            Case ENTRY_MODE.EDIT_ITEM
                btnOK.Text = "Update"
                enterButton = BUTTON.UPDATE
                Dim selected As cCommand = gProgram.GetCommandAtIndex(gSelectedListViewIndex)
                tbLabel.Text = selected.Label
                tbComment.Text = selected.Comment
                Return selected
            Case ENTRY_MODE.EXECUTE_ITEM
                btnOK.Text = "Execute"
                btnCancel.Text = "Close"
                tbLabel.Enabled = False
                tbComment.Enabled = False
            Case Else
                btnOK.Text = "Insert"
                enterButton = BUTTON.INSERT_AFTER
        End Select
        Return pLastValues
    End Function

    ''' <summary>
    ''' Marks field in errColor and sets error_in_data where the validator refused it.
    ''' </summary>
    Friend Sub CheckField(ByVal valid As Boolean, ByVal field As Control, ByVal errColor As Color, ByRef error_in_data As Boolean)
        If Not valid Then
            field.BackColor = errColor
            error_in_data = True
        End If
    End Sub

    ''' <summary>
    ''' Checks the label and the comment a step was given, as CheckField does. They are not checked
    ''' where StartEntry greyed them out (Execute).
    ''' </summary>
    Friend Sub CheckLabelAndComment(ByVal tbLabel As TextBox, ByVal tbComment As TextBox, ByVal enterButton As BUTTON, ByVal errColor As Color, ByRef error_in_data As Boolean)
        Dim validation As New cValidator
        If Not tbLabel.Enabled Then Exit Sub
        CheckField(validation.validateLabel(tbLabel.Text, enterButton), tbLabel, errColor, error_in_data)
        CheckField(validation.validateComment(tbComment.Text), tbComment, errColor, error_in_data)
    End Sub

    ''' <summary>
    ''' Puts a step built by a dialog into gProgram, taking the undo copy first. Update (EDIT_ITEM)
    ''' replaces the selected step where it stands; otherwise the step goes after the selected one
    ''' (-1 appends).
    ''' </summary>
    Friend Sub SaveStep(ByVal cmd As cCommand, ByVal pEntryMode As ENTRY_MODE)
        gProgram.CopyProgram(gUndoProgram)
        gUndoState = UNDO_STATE.UNDO
        If pEntryMode = ENTRY_MODE.EDIT_ITEM Then
            gProgram.RemoveAction(gSelectedListViewIndex)
            gProgram.InsertActionBefore(gSelectedListViewIndex, cmd)
        Else
            gProgram.InsertActionAfter(gSelectedListViewIndex, cmd)
        End If
    End Sub

End Module
