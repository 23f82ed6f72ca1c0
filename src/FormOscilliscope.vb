' Declares an oscilloscope-style form that gathers motion settings such as distance, speed,
' currents, acceleration, deceleration and delay, and shows results in a chart. It holds buttons
' to plot, save, print, execute and stop, along with two timers, a print component and a save
' dialog. The constructor builds the controls through InitializeComponent, and Dispose releases
' the component container before handing off to the base form. Form-level fields carry validation
' state, error colours and a set of flags that record which data series a timer should draw on the
' chart.
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormOscilliscope
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first so that every WithEvents control field is assigned before
    ''' any code or event handler touches it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Form dispose run even if disposing the component
        ' container throws.
        Try
            ' Contained components are released only on an explicit Dispose (disposing True), not
            ' during finalization, and only when a container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This runs on both paths, explicit and finalizer, so the form's own resources are
            ' always passed to the base class.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls with Handles clauses, and assigning a new
    ''' instance to a field moves those bindings to the new control.
    ''' </summary>
    Friend WithEvents btClose As System.Windows.Forms.Button
    Friend WithEvents lblHoldCurrentUnits As System.Windows.Forms.Label
    Friend WithEvents lblRunCurrentUnits As System.Windows.Forms.Label
    Friend WithEvents lblSpeedUnits As System.Windows.Forms.Label
    Friend WithEvents lblDistanceUnits As System.Windows.Forms.Label
    Friend WithEvents tbHoldCurrent As System.Windows.Forms.TextBox
    Friend WithEvents tbRunCurrent As System.Windows.Forms.TextBox
    Friend WithEvents tbSpeed As System.Windows.Forms.TextBox
    Friend WithEvents tbDistance As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblSpeed As System.Windows.Forms.Label
    Friend WithEvents lblDistance As System.Windows.Forms.Label
    Friend WithEvents tbDeceli As System.Windows.Forms.TextBox
    Friend WithEvents tbAcceli As System.Windows.Forms.TextBox
    Friend WithEvents lblEndSpeedUnits As System.Windows.Forms.Label
    Friend WithEvents lblStartSpeedUnits As System.Windows.Forms.Label
    Friend WithEvents lblDecelRateUnits As System.Windows.Forms.Label
    Friend WithEvents lblAccelRateUnits As System.Windows.Forms.Label
    Friend WithEvents tbDecelRate As System.Windows.Forms.TextBox
    Friend WithEvents tbAccelRate As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblDelayTimeUnits As System.Windows.Forms.Label
    Friend WithEvents tbDelayTime As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblAverageUnits As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblAverage As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnPlot As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnExecute As System.Windows.Forms.Button
    Friend WithEvents IntervalTimer As System.Windows.Forms.Timer
    Friend WithEvents StopTimer As System.Windows.Forms.Timer
    Friend WithEvents PrintForm1 As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents bt_EStop As System.Windows.Forms.Button
    Friend WithEvents bt_AdjustGains As System.Windows.Forms.Button

    Dim origColor As Color                          ' enables background color to be reset after error
    Dim errColor As Color                           ' set color of background upon error
    Dim validation As New cValidator                ' class for form validation
    ''' <summary>
    ''' Being Public, this state can be read or set by code outside the form, unlike the other state
    ''' fields here.
    ''' </summary>
    Public EntryMode As ENTRY_MODE                  ' data entry mode state variable
    Dim mButtonPressed As BUTTON                    ' identifies which button was clicked
    Dim enterButton As BUTTON                       ' used to make enter key same as clicking the OK button
    ''' <summary>
    ''' Binds the Win32 GDI BitBlt call, which copies a width-by-height block of pixels from a
    ''' source device context at (nXSrc, nYSrc) to a destination context at (nXDest, nYDest),
    ''' returning False on failure.
    ''' </summary>
    Private Declare Auto Function BitBlt Lib "gdi32.dll" (ByVal hdcDest As IntPtr, _
                                     ByVal nXDest As Integer, ByVal nYDest As Integer, _
                                     ByVal nWidth As Integer, ByVal nHeight As Integer, _
                                     ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, _
                                     ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean
    ''' <summary>
    ''' The standard GDI raster operation that copies source pixels straight to the destination
    ''' without blending.
    ''' </summary>
    Private Const SRCCOPY As Integer = &HCC0020

    Dim TimerIntervals As Double = 0                ' a width for a particular time spacing
    Dim Iteration As Integer = 0                    ' an integer to determine which error value to print
    ''' <summary>
    ''' Eight characters, one header, six selection and one checksum, give 1 + 6 + 1 = 8, matching
    ''' the initial "00000000".
    ''' </summary>
    Dim LogSelection As String = "00000000"         ' header byte, six selection bytes and a checksum
    Dim dataCnt As Integer = 0                      ' used for initializing number of columns before moving data
    ''' <summary>
    ''' All eight flags start False, so no series is selected for drawing until something sets them.
    ''' </summary>
    Dim SEL_tCurrent As Boolean = False             ' A collection of boolean variables which let the timer tell the chart which data to print
    Dim SEL_aVelocity As Boolean = False
    Dim SEL_cPosition As Boolean = False
    Dim SEL_aPosition As Boolean = False
    Dim SEL_cVelocity As Boolean = False
    Dim SEL_dVoltage As Boolean = False
    Dim SEL_pRMSvolt As Boolean = False
    Dim SEL_reserved As Boolean = False
    ''' <summary>
    ''' Both channel strings start as empty strings rather than Nothing, so string operations on
    ''' them do not meet a null reference.
    ''' </summary>
    Dim Ch1 As String = ""
    Dim Ch2 As String = ""                           ' channel 2

End Class
