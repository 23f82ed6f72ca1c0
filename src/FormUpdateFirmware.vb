Imports System.IO

Public Class FormUpdateFirmware
    Private mMaximum As Integer
    Private mstream As MemoryStream
    Private break As Boolean = False

    Private Sub FormUpdateFirmware_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing before the last byte has gone would leave the drive with part of the image, so
        ' the user is asked first; the transfer goes on unless they choose to stop it.
        If pbUpdateDrive.Value < mMaximum AndAlso MessageBox.Show("The firmware has not all been sent. Stopping now leaves the drive with part of it." & vbCrLf & "Stop the update?", _
                "Update Firmware", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
            e.Cancel = True
            Exit Sub
        End If
        break = True
    End Sub

    Private Sub FormUpdateFirmware_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Set the form Icon
        Me.Icon = gFormIcon
        pbUpdateDrive.Maximum = mMaximum
        pbUpdateDrive.Minimum = 0
        pbUpdateDrive.Step = 1
        pbUpdateDrive.Style = ProgressBarStyle.Continuous
        pbUpdateDrive.Value = 0
        pbUpdateDrive.Visible = True

    End Sub

    Public Sub New(ByVal max As Integer, ByVal stream As MemoryStream)
        MyBase.New()
        InitializeComponent()
        mMaximum = max
        mstream = stream
    End Sub

    Private Sub FormUpdateFirmware_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' This runs on the UI thread. DoEvents repaints the bar and lets FormClosing set the break
        ' flag.
        For i As Integer = 0 To mstream.Length - 1
            ' The stream must start at position zero, because past its end ReadByte returns -1 and
            ' CByte rejects it.
            gCommManager.SendByte(CByte(mstream.ReadByte()))
            ' Reaching the maximum closes the form, which sets the break flag and ends the loop.
            If pbUpdateDrive.Value = mMaximum Then Me.Close()
            pbUpdateDrive.PerformStep()
            If break Then Exit For
            Application.DoEvents()
        Next
    End Sub

End Class
