''' <summary>
''' The destination lists of the jump step dialogs. A jump step stores the label it branches to;
''' cProgram resolves the address from it, so only labels the program holds are offered.
''' </summary>
Module FormLabels

    ''' <summary>
    ''' Fills cmb with the non-empty labels of gProgram in program order and selects pSelected.
    ''' With pKeepMissing (an edited step) a destination whose labelled step is gone is added, so
    ''' it is shown rather than silently lost; otherwise it is left unselected.
    ''' </summary>
    Friend Sub FillDestinationLabels(ByVal cmb As ComboBox, ByVal pSelected As String, ByVal pKeepMissing As Boolean)
        Dim lbl As String

        cmb.Items.Clear()
        For i As Integer = 0 To gProgram.GetListSize() - 1
            lbl = gProgram.GetCommandAtIndex(i).Label
            If lbl <> "" AndAlso lbl.Trim <> "" AndAlso Not cmb.Items.Contains(lbl) Then
                cmb.Items.Add(lbl)
            End If
        Next
        If pKeepMissing AndAlso pSelected <> "" AndAlso Not cmb.Items.Contains(pSelected) Then
            cmb.Items.Add(pSelected)
        End If
        cmb.SelectedIndex = cmb.Items.IndexOf(If(pSelected, ""))
    End Sub

End Module
