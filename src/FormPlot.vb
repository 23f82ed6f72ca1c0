' Shows a velocity-versus-time chart for the motion held in the shared gPlotData object and lets
' the user print it or save it as a bitmap. On load the form sets up the axes and unit captions
' from gUnitsFlag and gUnitsText, then branches on gPlotData.PlotType to one of four plot
' routines. Each of those routines titles the window, fills a local array from Coordinates and
' adds the Xcoords/Ycoords pairs to the Velocity series. Printing and saving both whiten the
' background and hide the three buttons, pump messages so the form repaints, capture the form,
' then restore its original look.
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing

''' <summary>
''' Form whose Load handler reads gPlotData once, so gPlotData and the units globals must be set
''' before the form is shown.
''' </summary>
Public Class FormPlot

    ''' <summary>
    ''' Passed as dwRop in GetFormImage so that BitBlt copies the source pixels unchanged into the
    ''' bitmap.
    ''' </summary>
    Private Const SRCCOPY As Integer = &HCC0020                                 'BitBlt constant

    ''' <summary>
    ''' Win32 block copy between two device contexts, used only by GetFormImage to grab the form's
    ''' on-screen client area.
    ''' </summary>
    <DllImport("gdi32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Private Shared Function BitBlt(ByVal hdcDest As IntPtr, _
                                   ByVal nXDest As Integer, _
                                   ByVal nYDest As Integer, _
                                   ByVal nWidth As Integer, _
                                   ByVal nHeight As Integer, _
                                   ByVal hdcSrc As IntPtr, _
                                   ByVal nXSrc As Integer, _
                                   ByVal nYSrc As Integer, _
                                   ByVal dwRop As Integer) _
        As Boolean
    End Function

    ''' <summary>
    ''' Any exception here is logged, reported and closes the form, so a failed setup never leaves a
    ''' half-built plot open.
    ''' </summary>
    Private Sub FormPlot_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            'Initialize the plotting area with default values
            With Chart1.ChartAreas("ChartArea1")
                .AxisX.Minimum = 0
                .AxisY.Minimum = 0
                ' Both axes are pinned to start at zero so time and velocity always share the
                ' origin.
                .AxisX.IsStartedFromZero = True
                .AxisY.IsStartedFromZero = True
                .AxisX.Minimum = 0
                .AxisX.IsLogarithmic = False
                .AxisX.IntervalOffset = 0
                .AxisX.RoundAxisValues()
                ' Only the Y title depends on the units mode; X is seconds in both branches, and
                ' RPM mode reports velocity per minute.
                If gUnitsFlag = UNITS.RPM Then
                    .AxisX.Title = "sec"
                    .AxisY.Title = gUnitsText + "/min"
                Else
                    .AxisX.Title = "sec"
                    .AxisY.Title = gUnitsText + "/sec"
                End If
            End With

            ' PlotType values outside these four cases add no points, but the time and rate labels
            ' below are still filled in.
            Select Case gPlotData.PlotType
                Case cPlotData.PLOT_TYPE.EXTEND
                    Plot_EXTEND()
                Case cPlotData.PLOT_TYPE.RETRACT
                    Plot_RETRACT()
                Case cPlotData.PLOT_TYPE.CONTINUOUS_MOVE
                    Plot_CONTINUOUS_MOVE()
                Case cPlotData.PLOT_TYPE.MOVE_TO
                    Plot_MOVE_TO()
            End Select

            ' Rounded for display, e.g. a total time of 3.14159 shows as "3.14" and an accel of
            ' 2.71828 as "2.718".
            lblTotalTime.Text = CStr(Math.Round(gPlotData.TotalTime, 2))
            lblTrueAccel.Text = CStr(Math.Round(gPlotData.TrueAccel, 3))
            lblTrueDecel.Text = CStr(Math.Round(gPlotData.TrueDecel, 3))

            If gUnitsFlag = UNITS.RPM Then
                lblAccelRateUnits.Text = gUnitsText + "/min/min"
                lblDecelRateUnits.Text = gUnitsText + "/min/min"
                lblSec.Text = "sec"
            Else
                lblAccelRateUnits.Text = gUnitsText + "/sec/sec"
                lblDecelRateUnits.Text = gUnitsText + "/sec/sec"
                lblSec.Text = "sec"
            End If

            'Hide accel/decel if the value is not a finite number
            If Double.IsInfinity(gPlotData.TrueAccel) Or Double.IsNaN(gPlotData.TrueAccel) Then
                ' Label1 is hidden together with the accel value and its units, so an infinite or
                ' NaN rate leaves no partial row.
                lblTrueAccel.Visible = False
                lblAccelRateUnits.Visible = False
                Label1.Visible = False
            End If

            ' The decel row gets the same check, hiding Label3 with its value and units, and it is
            ' checked apart from the accel row.
            If Double.IsInfinity(gPlotData.TrueDecel) Or Double.IsNaN(gPlotData.TrueDecel) Then
                lblTrueDecel.Visible = False
                lblDecelRateUnits.Visible = False
                Label3.Visible = False
            End If
            ' Forces an immediate repaint so the chart and labels show their loaded values at
            ' once.
            Me.Refresh()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred attempting to render the plot.", "Plot Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Errors are logged and shown but, unlike in Load, the form stays open with whatever points
    ''' were already added.
    ''' </summary>
    Private Sub Plot_EXTEND()
        Try
            Me.Text = "Extend Plot"

            'Set size of the single series array
            Dim array(gPlotData.Coordinates.Count - 1, 1) As Double

            'Load the array with datapoints from the coordinate array
            populateSingleSeriesArray(array, gPlotData.Coordinates.Count, gPlotData)

            ' Xcoords and Ycoords are read at the same index, so Ycoords needs at least as many
            ' entries as Xcoords or the catch below runs.
            For i As Integer = 0 To gPlotData.Xcoords.Count - 1
                Chart1.Series("Velocity").Points.AddXY(gPlotData.Xcoords(i), gPlotData.Ycoords(i))
            Next

            ' Extend and retract plots show the total-time row; the continuous and move-to plots
            ' hide it.
            lblTotalTime.Visible = True
            timeLabel.Visible = True
            lblSec.Visible = True

        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred attempting to render the plot.", "Plot Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as Plot_EXTEND, with only the window title differing.
    ''' </summary>
    Private Sub Plot_RETRACT()
        Try
            Me.Text = "Retract Plot"

            'Set size of the single series array
            Dim array(gPlotData.Coordinates.Count - 1, 1) As Double

            'Load the array with datapoints from the coordinate array
            populateSingleSeriesArray(array, gPlotData.Coordinates.Count, gPlotData)

            For i As Integer = 0 To gPlotData.Xcoords.Count - 1
                Chart1.Series("Velocity").Points.AddXY(gPlotData.Xcoords(i), gPlotData.Ycoords(i))
            Next

            lblTotalTime.Visible = True
            timeLabel.Visible = True
            lblSec.Visible = True

        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred attempting to render the plot.", "Plot Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Plot_CONTINUOUS_MOVE()
        Try
            Me.Text = "Continuous Move Plot"

            'Set size of the multiseries array
            Dim numPoints As Integer
            ' VB "/" divides as floating point, so this picks the larger of accelCount and Count -
            ' accelCount; e.g. Count 9, accelCount 5: 5 > 4.5 gives 5 rows, while accelCount 3
            ' gives 9 - 3 = 6 rows.
            If gPlotData.accelCount > (gPlotData.Coordinates.Count / 2) Then
                numPoints = gPlotData.accelCount
            Else
                numPoints = gPlotData.Coordinates.Count - gPlotData.accelCount
            End If
            ' Four columns hold two X/Y pairs per row: columns 0-1 for the first part of the move
            ' and columns 2-3 for the rest.
            Dim array(numPoints - 1, 3) As Double

            'Load the array with datapoints from the coordinate array
            populateTwoSeriesArray(array, gPlotData.Coordinates.Count, gPlotData)

            For i As Integer = 0 To gPlotData.Xcoords.Count - 1
                Chart1.Series("Velocity").Points.AddXY(gPlotData.Xcoords(i), gPlotData.Ycoords(i))
            Next

            ' Total time is hidden for continuous and move-to plots, which is the reverse of the
            ' extend and retract plots.
            lblTotalTime.Visible = False
            timeLabel.Visible = False
            lblSec.Visible = False

        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred attempting to render the plot.", "Plot Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same sizing and filling as Plot_CONTINUOUS_MOVE, with only the window title differing.
    ''' </summary>
    Private Sub Plot_MOVE_TO()
        Try
            Me.Text = "Move To Plot"

            'Set size of the multiseries array
            Dim numPoints As Integer
            If gPlotData.accelCount > (gPlotData.Coordinates.Count / 2) Then
                numPoints = gPlotData.accelCount
            Else
                numPoints = gPlotData.Coordinates.Count - gPlotData.accelCount
            End If
            Dim array(numPoints - 1, 3) As Double

            'Load the array with datapoints from the coordinate array
            populateTwoSeriesArray(array, gPlotData.Coordinates.Count, gPlotData)

            For i As Integer = 0 To gPlotData.Xcoords.Count - 1
                Chart1.Series("Velocity").Points.AddXY(gPlotData.Xcoords(i), gPlotData.Ycoords(i))
            Next

            lblTotalTime.Visible = False
            timeLabel.Visible = False
            lblSec.Visible = False

        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred attempting to render the plot.", "Plot Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    'Populates a single series data array.
    Private Sub populateSingleSeriesArray(ByVal array(,) As Double, ByVal numDataPoints As Integer, ByRef coords As cPlotData)
        ' Arrays are reference types, so writing through the ByVal parameter fills the caller's
        ' array; it needs at least Coordinates.Count rows and two columns.
        Dim i As Integer = 0
        Dim j As Integer = 0
        Try
            ' Row i gets X of coordinate i in column 0 and Y in column 1.
            For i = 0 To gPlotData.Coordinates.Count - 1
                For j = 0 To 1
                    Dim pt As cPoint = CType(coords.Coordinates(i), cPoint)
                    If j = 0 Then array(i, j) = pt.X
                    If j = 1 Then array(i, j) = pt.Y
                Next
            Next
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred attempting to render the plot.", "Plot Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'Populates a multi-series data array.
    Private Sub populateTwoSeriesArray(ByVal array(,) As Double, ByVal numDataPoints As Integer, ByRef coords As cPlotData)
        ' Splits Coordinates at accelCount into two column pairs and pads the shorter half by
        ' repeating its last point, so both halves end up with numPoints rows.
        Dim i As Integer = 0
        Dim pt As cPoint
        Dim midPoint As Integer = 0
        Dim j As Integer = 0
        Try
            ' Seeding pt with the first coordinate keeps it defined for the end-of-array check
            ' even when no loop below runs.
            pt = CType(coords.Coordinates(0), cPoint)

            'Fill in the ascending/descending array with coordinates
            For i = 0 To gPlotData.accelCount - 1
                For j = 0 To 1
                    pt = CType(coords.Coordinates(i), cPoint)
                    If j = 0 Then array(i, j) = pt.X
                    If j = 1 Then array(i, j) = pt.Y
                Next
            Next

            'Fill in the constant portion of the array
            Dim constPoints As Integer = gPlotData.Coordinates.Count - (2 * (gPlotData.accelCount))
            Dim k As Integer = 0
            If constPoints > 0 Then
                For k = 0 To constPoints - 1
                    For j = 0 To 1
                        pt = CType(coords.Coordinates(i - 1), cPoint)
                        If j = 0 Then array(i + k, j) = pt.X
                        If j = 1 Then array(i + k, j) = pt.Y
                    Next
                Next
            End If

            ' Remembers where the second half starts, so the second half is written from row 0 by
            ' subtracting it.
            midPoint = i

            'Fill in the ascending/descending array with coordinates
            For i = i To gPlotData.Coordinates.Count - 1
                For j = 2 To 3
                    pt = CType(coords.Coordinates(i), cPoint)
                    If j = 2 Then array(i - midPoint, j) = pt.X
                    If j = 3 Then array(i - midPoint, j) = pt.Y
                Next
            Next

            'Fill in the constant portion of the array
            If constPoints < 0 Then
                constPoints = constPoints * -1
                For k = 0 To constPoints - 1
                    For j = 2 To 3
                        pt = CType(coords.Coordinates(i - 1), cPoint)
                        If j = 2 Then array(i - midPoint + k, j) = pt.X
                        If j = 3 Then array(i - midPoint + k, j) = pt.Y
                    Next
                Next
            End If

            'If stopped at a moveTo, add the destination coordinate to the plot so that it reaches the Y=0 line
            If ((array(CInt((array.Length / 4) - 1), 2) = 0) And (array(CInt((array.Length / 4) - 1), 3) = 0)) Then
                array(array.GetLength(0) - 1, 2) = pt.X
                array(array.GetLength(0) - 1, 3) = pt.Y
            End If

        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred attempting to render the plot.", "Plot Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' bColor is read at the start of the Try, so the catch can restore the original look after a
    ''' failure during printing.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim bColor As Color
        Dim objPSDlg As New PageSetupDialog 'Page setup dialog object
        Dim PrintDocument1 As New PrintDocument
        Try
            bColor = Me.BackColor
            objPSDlg.Document = PrintDocument1
            If objPSDlg.ShowDialog() = DialogResult.OK Then
                ' The printer and paper chosen in the dialog are copied to the PrintForm component
                ' before the validity check.
                Me.PrintForm1.PrinterSettings = objPSDlg.PrinterSettings
                Me.PrintForm1.PrinterSettings.DefaultPageSettings.PaperSize = objPSDlg.PrinterSettings.DefaultPageSettings.PaperSize
                If Me.PrintForm1.PrinterSettings.IsValid = True Then

                    'Set the background to white for printing
                    Me.PrintForm1.DocumentName = "IDEA GUI Plot"
                    ' Each DoEvents lets pending paint messages run, so the white background and
                    ' hidden buttons are on screen before PrintForm captures the form.
                    Application.DoEvents()
                    Me.BackColor = Color.White
                    Me.cmdClose.Visible = False
                    Me.cmdSave.Visible = False
                    Me.cmdPrint.Visible = False
                    Application.DoEvents()
                    Me.PrintForm1.Print()
                    Application.DoEvents()
                    ' The original colour and buttons come back only after Print returns.
                    Me.BackColor = bColor
                    Me.cmdClose.Visible = True
                    Me.cmdSave.Visible = True
                    Me.cmdPrint.Visible = True

                End If
            End If
        Catch ex As Exception
            Me.BackColor = bColor
            Me.cmdClose.Visible = True
            Me.cmdSave.Visible = True
            Me.cmdPrint.Visible = True
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred attempting to render the plot.", "Plot Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try

            ' The form is whitened and its buttons hidden before capture because GetFormImage
            ' copies what is actually on screen.
            Dim bColor As Color = Me.BackColor

            'Set the background to white for the saved image
            Me.BackColor = Color.White
            Me.cmdClose.Visible = False
            Me.cmdSave.Visible = False
            Me.cmdPrint.Visible = False
            Application.DoEvents()
            Dim bm As Bitmap = GetFormImage()
            ' The look is restored right after capture, before the dialog, so the form does not
            ' stay white while the user picks a file.
            Application.DoEvents()
            Me.BackColor = bColor
            Me.cmdClose.Visible = True
            Me.cmdSave.Visible = True
            Me.cmdPrint.Visible = True

            SaveFileDialog.FileName = ""
            SaveFileDialog.Title = "Open File"
            SaveFileDialog.Filter = "BMP (*.bmp)|*.bmp"
            SaveFileDialog.FilterIndex = 1
            If SaveFileDialog.ShowDialog() = DialogResult.OK Then
                bm.Save(SaveFileDialog.FileName, Imaging.ImageFormat.Bmp)
                MessageBox.Show("The plot has been saved.", "Save Plot", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' The bitmap is disposed whether or not the user saved it.
            bm.Dispose()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("Unable to save the plot.", "Error Saving Plot", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a new bitmap that the caller owns and must dispose; on failure it returns a blank
    ''' bitmap of the same size, so cmdSave_Click still gets an image.
    ''' </summary>
    Private Function GetFormImage() As Bitmap
        'Copies a screen image from a specified rectangle.
        Dim g As Graphics = Me.CreateGraphics()
        ' The bitmap matches the client area and takes its resolution from the form's Graphics.
        Dim formImage As New Bitmap(Me.ClientSize.Width, Me.ClientSize.Height, g)
        Dim memoryGraphics As Graphics = Graphics.FromImage(formImage)

        'Gets the device contexts of the bitmap and the form.
        Dim dc1 As IntPtr = memoryGraphics.GetHdc
        ' GetHdc locks each Graphics until ReleaseHdc is called, so nothing may draw through g or
        ' memoryGraphics in between.
        Dim dc2 As IntPtr = g.GetHdc
        Try
            'Performs a bit-block transfer of color data
            BitBlt(dc1, 0, 0, Me.ClientSize.Width, Me.ClientSize.Height, dc2, 0, 0, SRCCOPY)

            'Releases the hDC device context handle.
            g.ReleaseHdc(dc2)
            memoryGraphics.ReleaseHdc(dc1)

            ' Returning inside the Try still runs the Finally block, which disposes both Graphics
            ' objects but not the bitmap.
            Return formImage
        Catch ex As Exception
            ' The fallback uses g, which is still undisposed here because Finally runs only after
            ' this block.
            Dim bmp As New Bitmap(Me.ClientSize.Width, Me.ClientSize.Height, g)
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred attempting to render the plot.", "Plot Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return bmp
        Finally
            g.Dispose()
            memoryGraphics.Dispose()
        End Try
    End Function

End Class
