''' <summary>
''' Dialog that reads seven control gains from the drive, lets the user edit each one through a
''' paired text box and scroll bar, and sends them back as one set-gain command. Load fills the
''' boxes from the drive's comma-separated reply, or with fixed defaults if reading or parsing
''' fails. Each box's TextChanged handler checks its own value, colours the box, moves its bar and
''' calls DataChanged. DataChanged rebuilds a preview of the command only when all seven boxes pass
''' validateGains. Moving a bar writes its value into the box, so every edit path ends in the same
''' TextChanged handler; OK validates again before sending.
''' </summary>
Public Class FormAdvancedGainSettings

    ''' <summary>
    ''' Both colours are set in Load; a box shows origColor while its value converts and lies in 0
    ''' to 10000, and errColor otherwise.
    ''' </summary>
    Private origColor As Color
    Private errColor As Color

    ''' <summary>
    ''' Pieces of the drive's reply, taken in order as Kps, Kis, Kds, Kpp, Kip, Kdp, Kpff.
    ''' </summary>
    Private GainsArray() As String

    Private Sub FormAdvancedGainSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The command preview label and box appear only when gViewString is set; the box is
        ' cleared so it shows nothing until DataChanged fills it.
        lString.Visible = gViewString
        tbString.Text = ""
        tbString.Visible = gViewString

        Me.CenterToParent()

        origColor = Color.White
        errColor = Color.LightSalmon

        Try
            ' A reply with fewer than seven comma-separated items makes a later index throw, so
            ' the Catch replaces every box with defaults, including any already filled from the
            ' drive. Each assignment fires that box's TextChanged, which syncs its bar and
            ' refreshes the preview.
            GainsArray = Split(gCommManager.ReadControlGain, ",")
            tbKps.Text = GainsArray(0)
            tbKis.Text = GainsArray(1)
            tbKds.Text = GainsArray(2)
            tbKpp.Text = GainsArray(3)
            tbKip.Text = GainsArray(4)
            tbKdp.Text = GainsArray(5)
            tbKpff.Text = GainsArray(6)
        Catch ex As Exception
            MsgBox("Error reading data from drive, loading default values", MsgBoxStyle.Exclamation, "Communication Error")
            ' The same seven defaults as btDefault_Click.
            tbKps.Text = "200"
            tbKis.Text = "50"
            tbKds.Text = "10"
            tbKpp.Text = "50"
            tbKip.Text = "0"
            tbKdp.Text = "0"
            tbKpff.Text = "100"
        End Try

    End Sub

    Private Sub barKpp_Scroll_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles barKpp.Scroll
        ' Writing the text routes bar moves through tbKpp_TextChanged, which sets the bar again to
        ' the same value and refreshes the preview.
        tbKpp.Text = barKpp.Value
    End Sub

    Private Sub tbKpp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbKpp.TextChanged
        Try
            ' The implicit conversion throws on non-numeric or empty text, so the Catch marks the
            ' box. Decimal text is rounded, for example "49.5" becomes 50 and "50.5" becomes 50.
            Dim val As Integer = tbKpp.Text
            If val >= 0 And val <= 10000 Then
                ' If the bar's own range does not cover the value, this assignment throws and the
                ' box is marked as an error instead.
                barKpp.Value = val
                tbKpp.BackColor = origColor
                ' Runs only when this box is valid; an invalid value elsewhere still stops the
                ' preview update.
                DataChanged()
            Else : tbKpp.BackColor = errColor
            End If
        Catch ex As Exception
            tbKpp.BackColor = errColor
        End Try
    End Sub

    Private Sub barKps_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles barKps.Scroll
        tbKps.Text = barKps.Value
    End Sub

    Private Sub tbKps_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbKps.TextChanged
        Try
            Dim val As Integer = tbKps.Text
            If val >= 0 And val <= 10000 Then
                barKps.Value = val
                tbKps.BackColor = origColor
                DataChanged()
            Else : tbKps.BackColor = errColor
            End If
        Catch ex As Exception
            tbKps.BackColor = errColor
        End Try
    End Sub

    Private Sub barKis_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles barKis.Scroll
        tbKis.Text = barKis.Value
    End Sub

    Private Sub tbKis_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbKis.TextChanged
        Try
            Dim val As Integer = tbKis.Text
            If val >= 0 And val <= 10000 Then
                barKis.Value = val
                tbKis.BackColor = origColor
                DataChanged()
            Else : tbKis.BackColor = errColor
            End If
        Catch ex As Exception
            tbKis.BackColor = errColor
        End Try
    End Sub

    Private Sub barKds_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles barKds.Scroll
        tbKds.Text = barKds.Value
    End Sub

    Private Sub tbKds_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbKds.TextChanged
        Try
            Dim val As Integer = tbKds.Text
            If val >= 0 And val <= 10000 Then
                barKds.Value = val
                tbKds.BackColor = origColor
                DataChanged()
            Else : tbKds.BackColor = errColor
            End If
        Catch ex As Exception
            tbKds.BackColor = errColor
        End Try
    End Sub

    Private Sub barKip_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles barKip.Scroll
        tbKip.Text = barKip.Value
    End Sub

    Private Sub tbKip_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbKip.TextChanged
        Try
            Dim val As Integer = tbKip.Text
            If val >= 0 And val <= 10000 Then
                barKip.Value = val
                tbKip.BackColor = origColor
                DataChanged()
            Else : tbKip.BackColor = errColor
            End If
        Catch ex As Exception
            tbKip.BackColor = errColor
        End Try
    End Sub

    Private Sub barKdp_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles barKdp.Scroll
        tbKdp.Text = barKdp.Value
    End Sub

    Private Sub tbKdp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbKdp.TextChanged
        Try
            Dim val As Integer = tbKdp.Text
            If val >= 0 And val <= 10000 Then
                barKdp.Value = val
                tbKdp.BackColor = origColor
                DataChanged()
            Else : tbKdp.BackColor = errColor
            End If
        Catch ex As Exception
            tbKdp.BackColor = errColor
        End Try
    End Sub

    Private Sub barKpff_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles barKpff.Scroll
        tbKpff.Text = barKpff.Value
    End Sub

    Private Sub tbKpff_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbKpff.TextChanged
        Try
            Dim val As Integer = tbKpff.Text
            If val >= 0 And val <= 10000 Then
                barKpff.Value = val
                tbKpff.BackColor = origColor
                DataChanged()
            Else : tbKpff.BackColor = errColor
            End If
        Catch ex As Exception
            tbKpff.BackColor = errColor
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the preview text from all seven boxes. If any box fails, tbString keeps its
    ''' previous content, so it can lag behind the boxes until every value is valid again.
    ''' </summary>
    Private Sub DataChanged()
        Dim err As Boolean = False

        If Not validateGains(tbKps.Text) Then
            err = True
        End If
        If Not validateGains(tbKis.Text) Then
            err = True
        End If
        If Not validateGains(tbKds.Text) Then
            err = True
        End If
        If Not validateGains(tbKpp.Text) Then
            err = True
        End If
        If Not validateGains(tbKip.Text) Then
            err = True
        End If
        If Not validateGains(tbKdp.Text) Then
            err = True
        End If
        If Not validateGains(tbKpff.Text) Then
            err = True
        End If


        If Not err Then
            Dim commManager As New cCommManager
            Dim command As New cCommand
            ' Gains are passed in the order Kps, Kis, Kds, Kpp, Kip, Kdp, Kpff, the same order
            ' Load reads them from the drive.
            command.CreateSetControlGain(tbKps.Text, tbKis.Text, tbKds.Text, tbKpp.Text, tbKip.Text, tbKdp.Text, tbKpff.Text)
            Dim strCommand As String = command.GetCommand()

            ' Drops the final character of the command for display only; btnOK_Click sends the
            ' string with that character kept.
            strCommand = strCommand.Substring(0, strCommand.Length - 1)

            tbString.Text = strCommand
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Dim err As Boolean = False

            ' Validation is repeated because the boxes can hold invalid text even after a valid
            ' preview was shown.
            If Not validateGains(tbKps.Text) Then
                err = True
            End If
            If Not validateGains(tbKis.Text) Then
                err = True
            End If
            If Not validateGains(tbKds.Text) Then
                err = True
            End If
            If Not validateGains(tbKpp.Text) Then
                err = True
            End If
            If Not validateGains(tbKip.Text) Then
                err = True
            End If
            If Not validateGains(tbKdp.Text) Then
                err = True
            End If
            If Not validateGains(tbKpff.Text) Then
                err = True
            End If

            If Not err Then
                Dim commManager As New cCommManager
                Dim command As New cCommand
                command.CreateSetControlGain(tbKps.Text, tbKis.Text, tbKds.Text, tbKpp.Text, tbKip.Text, tbKdp.Text, tbKpff.Text)
                Dim strCommand As String = command.GetCommand()
                ' The full command from GetCommand goes to the shared gCommManager, and the form
                ' closes only after this call returns.
                gCommManager.SendCommand(strCommand)

                strCommand = strCommand.Substring(0, strCommand.Length - 1)
                Me.Close()
            Else
                MessageBox.Show("Values out of range, unable to send command to the drive")
            End If
        Catch ex As Exception
            ' Any exception in the Try, including one raised while sending, shows the same range
            ' message and leaves the form open.
            MessageBox.Show("Values out of range, unable to send command to the drive")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True only for text that parses as a number and lands in 0 to 10000 after being
    ''' stored in an Integer.
    ''' </summary>
    Private Function validateGains(ByVal pGain As String) As Boolean
        Dim testGain As Integer
        Dim rangeMin As Integer
        Dim rangeMax As Integer

        Try
            ' The parsed Double is copied back into the Integer testGain, so it is rounded first:
            ' "10000.4" becomes 10000 and passes, "10000.6" becomes 10001 and fails. A value too
            ' large for Integer throws during the copy, and the Catch returns False. Parsing
            ' follows the current culture's number format.
            If Double.TryParse(pGain, testGain) Then
                rangeMin = 0
                rangeMax = 10000
                If testGain >= rangeMin And testGain <= rangeMax Then
                    Return True
                Else : Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub btMoreInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btMoreInfo.Click
        Try
            ' Opens the help PDF from the application folder with whatever program the system
            ' associates with it.
            Dim p As Process = Process.Start(My.Application.Info.DirectoryPath & "\Gain Help.pdf")
        Catch ex As Exception
            ' The checks compare exact message text, so any other wording of the same error falls
            ' through to the generic message.
            If ex.Message = "The system cannot find the file specified" Then
                MessageBox.Show("Unable to find Gain Help document.")
            ElseIf ex.Message = "No application is associated with the specified file for this operation" Then
                MessageBox.Show("You must have Adobe Acrobat Reader installed on your machine to view this file.")
            Else
                MessageBox.Show("Unable to display Gain Help document.")
            End If

        End Try
    End Sub

    Private Sub btDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDefault.Click

        ' Each assignment whose text actually changes fires that box's TextChanged, which moves
        ' its bar and refreshes the preview; nothing is sent to the drive until OK.
        tbKps.Text = "200"
        tbKis.Text = "50"
        tbKds.Text = "10"
        tbKpp.Text = "50"
        tbKip.Text = "0"
        tbKdp.Text = "0"
        tbKpff.Text = "100"

    End Sub
End Class
