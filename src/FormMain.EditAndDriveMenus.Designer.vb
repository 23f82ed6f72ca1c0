Imports System.Text.Encoding
Imports System
Imports Microsoft.VisualBasic
Imports System.Reflection.Assembly
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Math
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents AddFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents btnPaste As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnComment As System.Windows.Forms.Button
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgramToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RealtimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RestartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents SetPasswordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResetPasswordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecoverAutosaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateFirmwareToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSaveDebug As System.Windows.Forms.Button
    Friend WithEvents btnEncoderImm As System.Windows.Forms.Button
    Friend WithEvents btnInputInt As System.Windows.Forms.Button
    Friend WithEvents btnEncoder As System.Windows.Forms.Button
    Friend WithEvents SimuateInputsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StopSimulatingInputsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DriveNameMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CommModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CommManualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbSlowTime As System.Windows.Forms.TextBox
    Friend WithEvents tbFastTime As System.Windows.Forms.TextBox
    Friend WithEvents btnSet As System.Windows.Forms.Button
    Friend WithEvents HardwareManualsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreferencesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnableCommandStringsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisabelCommandStringsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SetPartNumberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EncoderReadableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
