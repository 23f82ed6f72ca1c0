' Declares the main window's menu entries, labels, group box, panel, button and list view, plus a
' few fields that hold form state: a count of programs on the run menu, two colors, a page index
' and a downloading flag. The constructor builds the controls, and Dispose releases the component
' container before the base form cleans up.
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers declared with Handles attach to these controls, and assigning a new
    ''' object to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents NonEncoderReadableXToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PCM4806XToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PCM4826XToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PCM7539XToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ACM4806XToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ACM4826XToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ACM7539XToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IntegratedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RS485ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents USBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RS485ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProfieSelectToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrapezoidalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SCurveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConfigMotorFeedbackToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdjustGainToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblCounterError As System.Windows.Forms.Label
    Friend WithEvents DriveSettingsToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblSpeedError As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblSpeed As System.Windows.Forms.Label
    Friend WithEvents gbEdit As System.Windows.Forms.GroupBox
    Friend WithEvents pnlDebug As System.Windows.Forms.Panel
    Friend WithEvents ProgramsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EncoderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btScopeIt As System.Windows.Forms.Button

    ''' <summary>
    ''' Public, so code outside the form can read or update this count.
    ''' </summary>
    Public numProgramsAddedToMenu As Integer 'The number of programs currently added to the run menu

    Dim origColor As Color   'Storing the original background color...
    Dim errColor As Color

    ''' <summary>
    ''' Starts at zero, so the form begins on the first page.
    ''' </summary>
    Dim page As Integer = 0

    ''' <summary>
    ''' Starts False, so the form does not treat itself as downloading until code sets this flag.
    ''' </summary>
    Dim downloading As Boolean = False

    ''' <summary>
    ''' Declared with the custom myListView type rather than a plain ListView.
    ''' </summary>
    Friend WithEvents lvProgram As myListView 'List-View control to display the current program

    ''' <summary>
    ''' InitializeComponent must run first, or the control fields above stay Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form's Dispose still runs even if disposing the container
        ' throws.
        Try
            ' When disposing is False the call comes from finalization, so managed objects are
            ' left alone, and components can be Nothing if no container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
