''' <summary>
''' Collects a resolution choice and a rail choice from two combo boxes and exposes them through
''' three public fields for the caller to read after the form closes. Pressing OK, or Enter through
''' the key handler, maps the resolution text through a fixed lookup to a numeric resolution and a
''' UNITS value, sets the flipped flag from the selected rail item's second character, and closes
''' the form. Load restores the last resolution index from My.Settings.RailLead and FormClosing
''' writes it back, so the choice carries across runs however the form is closed. The fields hold
''' meaningful results only after OK completes; until then they keep their previous or default
''' values.
''' </summary>
Public Class FormRGS

    ''' <summary>
    ''' Set only on the OK path. It keeps its default of 0, or its last value, if the form closes
    ''' any other way or the selected text is not in the table.
    ''' </summary>
    Public resolution As Double
    ''' <summary>
    ''' Every table entry assigns this together with resolution, so the two always change as a pair.
    ''' </summary>
    Public units As UNITS
    ''' <summary>
    ''' True only when the selected rail item's second character is an uppercase F. It is recomputed
    ''' on each OK that gets past the resolution table.
    ''' </summary>
    Public flipped As Boolean
    '-------------------------------------------------------------------------------
    ' Purpose:  Handles notification of OK button being clicked and sets output variables
    '-------------------------------------------------------------------------------
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Matching uses the exact combo text, including leading zeros. For example, "0250" yields
        ' 0.00125 with ENGLISH units, while typed text such as "250" misses every label and falls
        ' to Case Else. Each Case sets both outputs. The labels are tested for equality, so their
        ' ascending order does not affect which one matches.
        Select Case cmbResolution.Text
            Case "0012"
                resolution = 0.00006
                units = UNITS.ENGLISH
            Case "0020"
                resolution = 0.00009843
                units = UNITS.METRIC
            Case "0022"
                resolution = 0.00011
                units = UNITS.ENGLISH
            Case "0024"
                resolution = 0.00012
                units = UNITS.ENGLISH
            Case "0025"
                resolution = 0.000125
                units = UNITS.ENGLISH
            Case "0031"
                resolution = 0.00015625
                units = UNITS.ENGLISH
            Case "0033"
                resolution = 0.000165
                units = UNITS.ENGLISH
            Case "0039"
                resolution = 0.00019685
                units = UNITS.METRIC
            Case "0042"
                resolution = 0.00020833
                units = UNITS.ENGLISH
            Case "0048"
                resolution = 0.00024
                units = UNITS.ENGLISH
            Case "0050"
                resolution = 0.00025
                units = UNITS.ENGLISH
            Case "0055"
                resolution = 0.00027559
                units = UNITS.METRIC
            Case "0057"
                resolution = 0.00028346
                units = UNITS.METRIC
            Case "0059"
                resolution = 0.00029528
                units = UNITS.METRIC
            Case "0063"
                resolution = 0.0003125
                units = UNITS.ENGLISH
            Case "0068"
                resolution = 0.00034
                units = UNITS.ENGLISH
            Case "0074"
                resolution = 0.0003705
                units = UNITS.ENGLISH
            Case "0075"
                resolution = 0.000375
                units = UNITS.ENGLISH
            Case "0079"
                resolution = 0.0003937
                units = UNITS.METRIC
            Case "0083"
                resolution = 0.00041667
                units = UNITS.ENGLISH
            Case "0094"
                resolution = 0.00047
                units = UNITS.ENGLISH
            Case "0096"
                resolution = 0.00048
                units = UNITS.ENGLISH
            Case "0098"
                resolution = 0.00049213
                units = UNITS.METRIC
            Case "0100"
                resolution = 0.0005
                units = UNITS.ENGLISH
            Case "0111"
                resolution = 0.000555
                units = UNITS.ENGLISH
            Case "0118"
                resolution = 0.00059055
                units = UNITS.METRIC
            Case "0125"
                resolution = 0.000625
                units = UNITS.ENGLISH
            Case "0157"
                resolution = 0.0007874
                units = UNITS.METRIC
            Case "0160"
                resolution = 0.0008
                units = UNITS.ENGLISH
            Case "0167"
                resolution = 0.00083333
                units = UNITS.ENGLISH
            Case "0188"
                resolution = 0.0009375
                units = UNITS.ENGLISH
            Case "0192"
                resolution = 0.00096
                units = UNITS.ENGLISH
            Case "0197"
                resolution = 0.00098425
                units = UNITS.METRIC
            Case "0200"
                resolution = 0.001
                units = UNITS.ENGLISH
            Case "0236"
                resolution = 0.0011811
                units = UNITS.METRIC
            Case "0250"
                resolution = 0.00125
                units = UNITS.ENGLISH
            Case "0276"
                resolution = 0.00137795
                units = UNITS.METRIC
            Case "0300"
                resolution = 0.0015
                units = UNITS.ENGLISH
            Case "0307"
                resolution = 0.001535
                units = UNITS.ENGLISH
            Case "0313"
                resolution = 0.0015625
                units = UNITS.ENGLISH
            Case "0315"
                resolution = 0.0015748
                units = UNITS.METRIC
            Case "0325"
                resolution = 0.001625
                units = UNITS.ENGLISH
            Case "0333"
                resolution = 0.00166667
                units = UNITS.ENGLISH
            Case "0363"
                resolution = 0.001815
                units = UNITS.ENGLISH
            Case "0375"
                resolution = 0.001875
                units = UNITS.ENGLISH
            Case "0384"
                resolution = 0.00192
                units = UNITS.ENGLISH
            Case "0394"
                resolution = 0.0019685
                units = UNITS.METRIC
            Case "0400"
                resolution = 0.002
                units = UNITS.ENGLISH
            Case "0410"
                resolution = 0.00205
                units = UNITS.ENGLISH
            Case "0427"
                resolution = 0.00213583
                units = UNITS.METRIC
            Case "0463"
                resolution = 0.002315
                units = UNITS.ENGLISH
            Case "0472"
                resolution = 0.0023622
                units = UNITS.METRIC
            Case "0500"
                resolution = 0.0025
                units = UNITS.ENGLISH
            Case "0551"
                resolution = 0.00275591
                units = UNITS.METRIC
            Case "0591"
                resolution = 0.00295276
                units = UNITS.METRIC
            Case "0615"
                resolution = 0.003075
                units = UNITS.ENGLISH
            Case "0630"
                resolution = 0.00314961
                units = UNITS.METRIC
            Case "0667"
                resolution = 0.003335
                units = UNITS.ENGLISH
            Case "0709"
                resolution = 0.00354331
                units = UNITS.METRIC
            Case "0748"
                resolution = 0.00374016
                units = UNITS.METRIC
            Case "0750"
                resolution = 0.00375
                units = UNITS.ENGLISH
            Case "0787"
                resolution = 0.00393701
                units = UNITS.METRIC
            Case "0800"
                resolution = 0.004
                units = UNITS.ENGLISH
            Case "0945"
                resolution = 0.00472441
                units = UNITS.METRIC
            Case "0984"
                resolution = 0.00492126
                units = UNITS.METRIC
            Case "1000"
                resolution = 0.005
                units = UNITS.ENGLISH
            Case "1200"
                resolution = 0.006
                units = UNITS.ENGLISH
            Case "1250"
                resolution = 0.00625
                units = UNITS.ENGLISH
            Case "1500"
                resolution = 0.0075
                units = UNITS.ENGLISH
            Case "1575"
                resolution = 0.007875
                units = UNITS.ENGLISH
            Case "1969"
                resolution = 0.00984252
                units = UNITS.METRIC
            Case "2000"
                resolution = 0.01
                units = UNITS.ENGLISH
            Case "2400"
                resolution = 0.012
                units = UNITS.ENGLISH
            Case "3000"
                resolution = 0.015
                units = UNITS.ENGLISH
            Case "3622"
                resolution = 0.01811024
                units = UNITS.METRIC
            Case Else
                ' Any unlisted text throws here, before flipped is updated and before Me.Close. As
                ' a result, resolution and units keep their earlier values and the form stays
                ' open. On the Enter path the exception propagates back into FormRGS_KeyPress,
                ' skipping its e.Handled assignment.
                Throw New IDEA_Exception("Error in resolution selection", "Exception in cPartNumber::" & Reflection.MethodBase.GetCurrentMethod().Name & "():")
        End Select
        'set the flip if the second letter is F - spacer portion
        If cmbRail.SelectedItem.ToString.Substring(1, 1) = "F" Then
            flipped = True
        Else
            flipped = False
        End If
        'close the RGS form
        Me.Close()
    End Sub
    ''' <summary>
    ''' Runs on every close path, including the title-bar button, so the resolution index is saved
    ''' even when OK was never pressed. If the user typed a value outside the list, SelectedIndex is
    ''' -1, and that -1 is what gets stored.
    ''' </summary>
    Private Sub FormRGS_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.RailLead = cmbResolution.SelectedIndex
    End Sub
    ''' <summary>
    ''' Treats Enter (Chr(13)) as OK by calling the click handler directly with the key event
    ''' arguments, which btnOK_Click never inspects.
    ''' </summary>
    Private Sub FormRGS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(13) Then
            'treat return like button click
            btnOK_Click(sender, e)
            ' Marking the key as handled stops further processing of the Enter character. This
            ' line runs only if btnOK_Click returned without throwing.
            e.Handled = True
        End If
    End Sub

    Private Sub FormRGS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Restores the saved resolution index. A stored -1 leaves no item selected, and an index
        ' beyond the item count throws.
        cmbResolution.SelectedIndex = My.Settings.RailLead
        ' The rail combo is not persisted and always starts at index 5, which requires the list to
        ' hold at least six items.
        cmbRail.SelectedIndex = 5
    End Sub
End Class
