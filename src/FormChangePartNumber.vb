Public Class FormChangePartNumber
    Public Conversion As Double = 1.0 'measure const 1 for steps, ratio of resolutions for other units
    Public rgsSize As Integer
    Private pnValidator As New cPartNumber

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Dim aPartNumbers As New Specialized.StringCollection 'used to store the part numbers

            Dim previousResolution As Double
            Dim i As Integer

            Dim unitsFlag As UNITS


            'Get current resolution and units
            previousResolution = gEnglishResolution
            unitsFlag = gUnitsFlag

            'make sure required fields are filled-in
            If cbPartNumbers.Text.Trim = "" Then
                MsgBox("Error - Motor Part Number is blank.")
                Exit Sub
            ElseIf (cmbUnits.Text <> "inches") And _
                   (cmbUnits.Text <> "millimeters") And _
                   (cmbUnits.Text <> "steps") Then
                MsgBox("Error - Measurement Unit must be selected.")
                Exit Sub
            End If

            'Check validity of the part number
            Dim partNumberValid As Boolean

            ' The resolution was read above, before this call. The conversion below is the ratio
            ' of that value to the resolution after validation: 1000 before and 2000 after gives
            ' 0.5. A False result exits quietly and leaves the dialog open.
            partNumberValid = pnValidator.ParsePartNumber(cbPartNumbers.Text.Trim, cmbUnits.Text, rgsSize)

            If partNumberValid = False Then
                Exit Sub
            End If


            'Otherwise all values are valid ..

            'Calculate new 'Conversion Factor' value based on current resolution setting
            If unitsFlag = UNITS.STEPS Then
                'set the default conversion factor when currently in Steps
                Conversion = 1.0
            Else
                'Set the case conversion when Current mode is Metric OR Inches
                Conversion = previousResolution / gEnglishResolution

            End If

            'load part numbers into a string collection------------------------------

            cbPartNumbers.Text = cbPartNumbers.Text.ToUpper  'convert part number to upper case

            'add new part number to array of part numers
            aPartNumbers.Add(cbPartNumbers.Text)  'cbPartNumbers.Text = new part number

            'recreate the current part number list but exclude the new part number
            For i = 0 To 3
                ' Only the first four existing entries are checked, so the saved list holds the
                ' new part number plus at most four older ones. The Count check is needed because
                ' removals shrink the list during the loop.
                If cbPartNumbers.Items.Count > i Then
                    ' The match is case-sensitive and is made against the upper-cased new text.
                    ' Blank entries and copies of the new part number are removed rather than
                    ' copied.
                    If ((cbPartNumbers.Items(i).ToString <> cbPartNumbers.Text) And _
                        (cbPartNumbers.Items(i).ToString <> "")) Then
                        'if not equal to the current part # & not blank .. then add it to the collection
                        aPartNumbers.Add(CStr(cbPartNumbers.Items(i)))
                    Else
                        'else remove it from the current array of part-#s
                        cbPartNumbers.Items.RemoveAt(i)
                        ' RemoveAt shifts the next item into slot i, so i is stepped back to check
                        ' that slot again.
                        i = i - 1
                    End If
                End If
            Next i

            'store the part numbers in a global .. for the Settings
            gPartNumbers.Clear()
            For i = 0 To aPartNumbers.Count - 1
                gPartNumbers.Add(aPartNumbers(i))
            Next
            My.Settings.PartNumbers = gPartNumbers 'save part-#s to application settings

            ' Units are saved as an index into "inches", "millimeters", "steps", and the Load
            ' handler restores them the same way. Reordering those items changes what a saved
            ' value means.
            My.Settings.Units = cmbUnits.SelectedIndex 'save selected units to application settings

            Me.Close()
        Catch ex As IDEA_Exception
            MessageBox.Show(ex.Message, "Part Number Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show("An error occurred while attempting to validate the part number.", "Part Number Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub FormChangePartNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then 'accept form (click OK button) when the "Enter" key is pressed
            btnOK_Click(sender, e)
            e.Handled = True
        End If
    End Sub

    Private Sub FormChangePartNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'The following code populates the form when it is loaded.

        Me.Icon = gFormIcon
        Me.CenterToParent()

        'populate list-box with control part number ..................
        gPartNumbers = My.Settings.PartNumbers
        cbPartNumbers.Items.Clear()
        If gPartNumbers.Count > 0 Then
            For i As Integer = 0 To gPartNumbers.Count - 1
                cbPartNumbers.Items.Add(gPartNumbers(i))
            Next i
        End If
        'select the first part # in the list by default
        If cbPartNumbers.Items.Count > 0 Then
            cbPartNumbers.SelectedIndex = 0
        End If

        cmbUnits.SelectedIndex = My.Settings.Units 'get units from application settings
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' On Cancel the part-number list is saved as it was loaded, but the units as currently
        ' selected.
        My.Settings.PartNumbers = gPartNumbers  'save part-#s to application settings
        My.Settings.Units = cmbUnits.SelectedIndex 'save selected units to application settings
        Me.Close()
    End Sub

End Class
