Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
        Me.pnlImmediate = New System.Windows.Forms.Panel
        Me.gbDebug = New System.Windows.Forms.GroupBox
        Me.btScopeIt = New System.Windows.Forms.Button
        Me.btnSaveDebug = New System.Windows.Forms.Button
        Me.btnClearDebug = New System.Windows.Forms.Button
        Me.tbRunLabel = New System.Windows.Forms.TextBox
        Me.btnRunToLabel = New System.Windows.Forms.Button
        Me.btnSingleStep = New System.Windows.Forms.Button
        Me.btnStartDebug = New System.Windows.Forms.Button
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.btnMoveToImm = New System.Windows.Forms.Button
        Me.btnGoAtSpeedImm = New System.Windows.Forms.Button
        Me.btnRetractImm = New System.Windows.Forms.Button
        Me.btnExtendImm = New System.Windows.Forms.Button
        Me.btnEStopImm = New System.Windows.Forms.Button
        Me.btnStopImm = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnEncoderImm = New System.Windows.Forms.Button
        Me.btnResetImm = New System.Windows.Forms.Button
        Me.btnSetPositionImm = New System.Windows.Forms.Button
        Me.btnSetOutputsImm = New System.Windows.Forms.Button
        Me.tbDebug = New System.Windows.Forms.TextBox
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.RecoverAutosaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.DriveSettingsToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.PreferencesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnableCommandStringsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DisabelCommandStringsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.SetPartNumberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RestartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DriveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DisplayTableOfContentsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.SetStartupProgramToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.RemoveProgramFromDriveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SimuateInputsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StopSimulatingInputsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DriveNameMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ConfigMotorFeedbackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ProfieSelectToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.TrapezoidalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SCurveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AdjustGainToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.SetPasswordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ResetPasswordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FirmwareVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UpdateFirmwareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UsersManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CommManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HardwareManualsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EncoderReadableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NonEncoderReadableXToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PCM4806XToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PCM4826XToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PCM7539XToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ACM4806XToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ACM4826XToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ACM7539XToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.IntegratedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.RS485ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.USBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RS485ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ProgramToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RealtimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CommModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ProgramsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EncoderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlProgram = New System.Windows.Forms.Panel
        Me.gbMotion = New System.Windows.Forms.GroupBox
        Me.btnMoveTo = New System.Windows.Forms.Button
        Me.btnEStop = New System.Windows.Forms.Button
        Me.btnExtend = New System.Windows.Forms.Button
        Me.btnStop = New System.Windows.Forms.Button
        Me.btnRetract = New System.Windows.Forms.Button
        Me.btnGoAtSpeed = New System.Windows.Forms.Button
        Me.gbOther = New System.Windows.Forms.GroupBox
        Me.btnEncoder = New System.Windows.Forms.Button
        Me.btnComment = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnSetPosition = New System.Windows.Forms.Button
        Me.btnSetOutputs = New System.Windows.Forms.Button
        Me.btnAbort = New System.Windows.Forms.Button
        Me.gbProgramFlow = New System.Windows.Forms.GroupBox
        Me.btnInputInt = New System.Windows.Forms.Button
        Me.btnIntOnPos = New System.Windows.Forms.Button
        Me.btnFinish = New System.Windows.Forms.Button
        Me.btnReturnTo = New System.Windows.Forms.Button
        Me.btnReturn = New System.Windows.Forms.Button
        Me.btnGoToSub = New System.Windows.Forms.Button
        Me.btnWait = New System.Windows.Forms.Button
        Me.btnJumpNTimes = New System.Windows.Forms.Button
        Me.btnGoTo = New System.Windows.Forms.Button
        Me.btnGoToIf = New System.Windows.Forms.Button
        Me.gbIO = New System.Windows.Forms.GroupBox
        Me.lblSpeedError = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblSpeed = New System.Windows.Forms.Label
        Me.lblCounterError = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblInputs = New System.Windows.Forms.Label
        Me.lblIO4 = New System.Windows.Forms.Label
        Me.lblCounter = New System.Windows.Forms.Label
        Me.lblIO3 = New System.Windows.Forms.Label
        Me.lblIO2 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblIO1 = New System.Windows.Forms.Label
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.inpOval4 = New Microsoft.VisualBasic.PowerPacks.OvalShape
        Me.inpOval3 = New Microsoft.VisualBasic.PowerPacks.OvalShape
        Me.inpOval1 = New Microsoft.VisualBasic.PowerPacks.OvalShape
        Me.inpOval2 = New Microsoft.VisualBasic.PowerPacks.OvalShape
        Me.outOval4 = New Microsoft.VisualBasic.PowerPacks.OvalShape
        Me.outOval3 = New Microsoft.VisualBasic.PowerPacks.OvalShape
        Me.outOval2 = New Microsoft.VisualBasic.PowerPacks.OvalShape
        Me.outOval1 = New Microsoft.VisualBasic.PowerPacks.OvalShape
        Me.gbRun = New System.Windows.Forms.GroupBox
        Me.cmbProgramToRun = New System.Windows.Forms.ComboBox
        Me.btnStartProgram = New System.Windows.Forms.Button
        Me.Label15 = New System.Windows.Forms.Label
        Me.btnStopProgram = New System.Windows.Forms.Button
        Me.gbEdit = New System.Windows.Forms.GroupBox
        Me.btnCopy = New System.Windows.Forms.Button
        Me.btnPaste = New System.Windows.Forms.Button
        Me.btnDownload = New System.Windows.Forms.Button
        Me.btnPlot = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnViewEdit = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.tbStartLocation = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbProgramName = New System.Windows.Forms.TextBox
        Me.lblLength = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.autoSaveTimer = New System.Windows.Forms.Timer(Me.components)
        Me.pnlProgram2 = New System.Windows.Forms.Panel
        Me.pnlDebug = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.tbSlowTime = New System.Windows.Forms.TextBox
        Me.tbFastTime = New System.Windows.Forms.TextBox
        Me.btnSet = New System.Windows.Forms.Button
        Me.runTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusStrip1.SuspendLayout()
        Me.pnlImmediate.SuspendLayout()
        Me.gbDebug.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.pnlProgram.SuspendLayout()
        Me.gbMotion.SuspendLayout()
        Me.gbOther.SuspendLayout()
        Me.gbProgramFlow.SuspendLayout()
        Me.gbIO.SuspendLayout()
        Me.gbRun.SuspendLayout()
        Me.gbEdit.SuspendLayout()
        Me.pnlProgram2.SuspendLayout()
        Me.pnlDebug.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripProgressBar1})
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        resources.ApplyResources(Me.ToolStripProgressBar1, "ToolStripProgressBar1")
        Me.ToolStripProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'pnlImmediate
        '
        Me.pnlImmediate.Controls.Add(Me.gbDebug)
        Me.pnlImmediate.Controls.Add(Me.GroupBox9)
        Me.pnlImmediate.Controls.Add(Me.GroupBox2)
        resources.ApplyResources(Me.pnlImmediate, "pnlImmediate")
        Me.pnlImmediate.Name = "pnlImmediate"
        '
        'gbDebug
        '
        Me.gbDebug.Controls.Add(Me.btScopeIt)
        Me.gbDebug.Controls.Add(Me.btnSaveDebug)
        Me.gbDebug.Controls.Add(Me.btnClearDebug)
        Me.gbDebug.Controls.Add(Me.tbRunLabel)
        Me.gbDebug.Controls.Add(Me.btnRunToLabel)
        Me.gbDebug.Controls.Add(Me.btnSingleStep)
        Me.gbDebug.Controls.Add(Me.btnStartDebug)
        resources.ApplyResources(Me.gbDebug, "gbDebug")
        Me.gbDebug.Name = "gbDebug"
        Me.gbDebug.TabStop = False
        '
        'btScopeIt
        '
        resources.ApplyResources(Me.btScopeIt, "btScopeIt")
        Me.btScopeIt.Name = "btScopeIt"
        Me.btScopeIt.UseVisualStyleBackColor = True
        '
        'btnSaveDebug
        '
        resources.ApplyResources(Me.btnSaveDebug, "btnSaveDebug")
        Me.btnSaveDebug.Name = "btnSaveDebug"
        Me.btnSaveDebug.UseVisualStyleBackColor = True
        '
        'btnClearDebug
        '
        resources.ApplyResources(Me.btnClearDebug, "btnClearDebug")
        Me.btnClearDebug.Name = "btnClearDebug"
        Me.btnClearDebug.UseVisualStyleBackColor = True
        '
        'tbRunLabel
        '
        resources.ApplyResources(Me.tbRunLabel, "tbRunLabel")
        Me.tbRunLabel.Name = "tbRunLabel"
        '
        'btnRunToLabel
        '
        resources.ApplyResources(Me.btnRunToLabel, "btnRunToLabel")
        Me.btnRunToLabel.Name = "btnRunToLabel"
        Me.btnRunToLabel.UseVisualStyleBackColor = True
        '
        'btnSingleStep
        '
        resources.ApplyResources(Me.btnSingleStep, "btnSingleStep")
        Me.btnSingleStep.Name = "btnSingleStep"
        Me.btnSingleStep.UseVisualStyleBackColor = True
        '
        'btnStartDebug
        '
        resources.ApplyResources(Me.btnStartDebug, "btnStartDebug")
        Me.btnStartDebug.Name = "btnStartDebug"
        Me.btnStartDebug.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.btnMoveToImm)
        Me.GroupBox9.Controls.Add(Me.btnGoAtSpeedImm)
        Me.GroupBox9.Controls.Add(Me.btnRetractImm)
        Me.GroupBox9.Controls.Add(Me.btnExtendImm)
        Me.GroupBox9.Controls.Add(Me.btnEStopImm)
        Me.GroupBox9.Controls.Add(Me.btnStopImm)
        resources.ApplyResources(Me.GroupBox9, "GroupBox9")
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.TabStop = False
        '
        'btnMoveToImm
        '
        resources.ApplyResources(Me.btnMoveToImm, "btnMoveToImm")
        Me.btnMoveToImm.Name = "btnMoveToImm"
        Me.btnMoveToImm.UseVisualStyleBackColor = True
        '
        'btnGoAtSpeedImm
        '
        resources.ApplyResources(Me.btnGoAtSpeedImm, "btnGoAtSpeedImm")
        Me.btnGoAtSpeedImm.Name = "btnGoAtSpeedImm"
        Me.btnGoAtSpeedImm.UseVisualStyleBackColor = True
        '
        'btnRetractImm
        '
        resources.ApplyResources(Me.btnRetractImm, "btnRetractImm")
        Me.btnRetractImm.Name = "btnRetractImm"
        Me.btnRetractImm.UseVisualStyleBackColor = True
        '
        'btnExtendImm
        '
        resources.ApplyResources(Me.btnExtendImm, "btnExtendImm")
        Me.btnExtendImm.Name = "btnExtendImm"
        Me.btnExtendImm.UseVisualStyleBackColor = True
        '
        'btnEStopImm
        '
        resources.ApplyResources(Me.btnEStopImm, "btnEStopImm")
        Me.btnEStopImm.Name = "btnEStopImm"
        Me.btnEStopImm.UseVisualStyleBackColor = True
        '
        'btnStopImm
        '
        resources.ApplyResources(Me.btnStopImm, "btnStopImm")
        Me.btnStopImm.Name = "btnStopImm"
        Me.btnStopImm.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnEncoderImm)
        Me.GroupBox2.Controls.Add(Me.btnResetImm)
        Me.GroupBox2.Controls.Add(Me.btnSetPositionImm)
        Me.GroupBox2.Controls.Add(Me.btnSetOutputsImm)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'btnEncoderImm
        '
        resources.ApplyResources(Me.btnEncoderImm, "btnEncoderImm")
        Me.btnEncoderImm.Name = "btnEncoderImm"
        Me.btnEncoderImm.UseVisualStyleBackColor = True
        '
        'btnResetImm
        '
        resources.ApplyResources(Me.btnResetImm, "btnResetImm")
        Me.btnResetImm.Name = "btnResetImm"
        Me.btnResetImm.UseVisualStyleBackColor = True
        '
        'btnSetPositionImm
        '
        resources.ApplyResources(Me.btnSetPositionImm, "btnSetPositionImm")
        Me.btnSetPositionImm.Name = "btnSetPositionImm"
        Me.btnSetPositionImm.UseVisualStyleBackColor = True
        '
        'btnSetOutputsImm
        '
        resources.ApplyResources(Me.btnSetOutputsImm, "btnSetOutputsImm")
        Me.btnSetOutputsImm.Name = "btnSetOutputsImm"
        Me.btnSetOutputsImm.UseVisualStyleBackColor = True
        '
        'tbDebug
        '
        resources.ApplyResources(Me.tbDebug, "tbDebug")
        Me.tbDebug.Name = "tbDebug"
        Me.tbDebug.ReadOnly = True
        Me.tbDebug.TabStop = False
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.AddFileToolStripMenuItem, Me.ToolStripMenuItem3, Me.RecoverAutosaveToolStripMenuItem, Me.ToolStripMenuItem2, Me.PrintToolStripMenuItem, Me.ToolStripSeparator2, Me.DriveSettingsToolStripMenuItem4, Me.PreferencesToolStripMenuItem, Me.ToolStripSeparator3, Me.SetPartNumberToolStripMenuItem, Me.RestartToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        resources.ApplyResources(Me.FileToolStripMenuItem, "FileToolStripMenuItem")
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        resources.ApplyResources(Me.NewToolStripMenuItem, "NewToolStripMenuItem")
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        resources.ApplyResources(Me.OpenToolStripMenuItem, "OpenToolStripMenuItem")
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        resources.ApplyResources(Me.SaveToolStripMenuItem, "SaveToolStripMenuItem")
        '
        'AddFileToolStripMenuItem
        '
        Me.AddFileToolStripMenuItem.Name = "AddFileToolStripMenuItem"
        resources.ApplyResources(Me.AddFileToolStripMenuItem, "AddFileToolStripMenuItem")
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        resources.ApplyResources(Me.ToolStripMenuItem3, "ToolStripMenuItem3")
        '
        'RecoverAutosaveToolStripMenuItem
        '
        Me.RecoverAutosaveToolStripMenuItem.Name = "RecoverAutosaveToolStripMenuItem"
        resources.ApplyResources(Me.RecoverAutosaveToolStripMenuItem, "RecoverAutosaveToolStripMenuItem")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        resources.ApplyResources(Me.PrintToolStripMenuItem, "PrintToolStripMenuItem")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'DriveSettingsToolStripMenuItem4
        '
        Me.DriveSettingsToolStripMenuItem4.Name = "DriveSettingsToolStripMenuItem4"
        resources.ApplyResources(Me.DriveSettingsToolStripMenuItem4, "DriveSettingsToolStripMenuItem4")
        '
        'PreferencesToolStripMenuItem
        '
        Me.PreferencesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnableCommandStringsToolStripMenuItem, Me.DisabelCommandStringsToolStripMenuItem})
        Me.PreferencesToolStripMenuItem.Name = "PreferencesToolStripMenuItem"
        resources.ApplyResources(Me.PreferencesToolStripMenuItem, "PreferencesToolStripMenuItem")
        '
        'EnableCommandStringsToolStripMenuItem
        '
        Me.EnableCommandStringsToolStripMenuItem.Name = "EnableCommandStringsToolStripMenuItem"
        resources.ApplyResources(Me.EnableCommandStringsToolStripMenuItem, "EnableCommandStringsToolStripMenuItem")
        '
        'DisabelCommandStringsToolStripMenuItem
        '
        Me.DisabelCommandStringsToolStripMenuItem.Name = "DisabelCommandStringsToolStripMenuItem"
        resources.ApplyResources(Me.DisabelCommandStringsToolStripMenuItem, "DisabelCommandStringsToolStripMenuItem")
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'SetPartNumberToolStripMenuItem
        '
        Me.SetPartNumberToolStripMenuItem.Name = "SetPartNumberToolStripMenuItem"
        resources.ApplyResources(Me.SetPartNumberToolStripMenuItem, "SetPartNumberToolStripMenuItem")
        '
        'RestartToolStripMenuItem
        '
        Me.RestartToolStripMenuItem.Name = "RestartToolStripMenuItem"
        resources.ApplyResources(Me.RestartToolStripMenuItem, "RestartToolStripMenuItem")
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        resources.ApplyResources(Me.ExitToolStripMenuItem, "ExitToolStripMenuItem")
        '
        'DriveToolStripMenuItem
        '
        Me.DriveToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DisplayTableOfContentsToolStripMenuItem1, Me.SetStartupProgramToolStripMenuItem1, Me.RemoveProgramFromDriveToolStripMenuItem, Me.SimuateInputsToolStripMenuItem, Me.StopSimulatingInputsToolStripMenuItem, Me.DriveNameMenuItem, Me.ToolStripSeparator4, Me.ConfigMotorFeedbackToolStripMenuItem, Me.ProfieSelectToolStripMenuItem4, Me.AdjustGainToolStripMenuItem, Me.ToolStripMenuItem1, Me.SetPasswordToolStripMenuItem, Me.ResetPasswordToolStripMenuItem, Me.FirmwareVersionToolStripMenuItem, Me.UpdateFirmwareToolStripMenuItem})
        Me.DriveToolStripMenuItem.Name = "DriveToolStripMenuItem"
        resources.ApplyResources(Me.DriveToolStripMenuItem, "DriveToolStripMenuItem")
        '
        'DisplayTableOfContentsToolStripMenuItem1
        '
        Me.DisplayTableOfContentsToolStripMenuItem1.Name = "DisplayTableOfContentsToolStripMenuItem1"
        resources.ApplyResources(Me.DisplayTableOfContentsToolStripMenuItem1, "DisplayTableOfContentsToolStripMenuItem1")
        '
        'SetStartupProgramToolStripMenuItem1
        '
        Me.SetStartupProgramToolStripMenuItem1.Name = "SetStartupProgramToolStripMenuItem1"
        resources.ApplyResources(Me.SetStartupProgramToolStripMenuItem1, "SetStartupProgramToolStripMenuItem1")
        '
        'RemoveProgramFromDriveToolStripMenuItem
        '
        Me.RemoveProgramFromDriveToolStripMenuItem.Name = "RemoveProgramFromDriveToolStripMenuItem"
        resources.ApplyResources(Me.RemoveProgramFromDriveToolStripMenuItem, "RemoveProgramFromDriveToolStripMenuItem")
        '
        'SimuateInputsToolStripMenuItem
        '
        Me.SimuateInputsToolStripMenuItem.Name = "SimuateInputsToolStripMenuItem"
        resources.ApplyResources(Me.SimuateInputsToolStripMenuItem, "SimuateInputsToolStripMenuItem")
        '
        'StopSimulatingInputsToolStripMenuItem
        '
        Me.StopSimulatingInputsToolStripMenuItem.Name = "StopSimulatingInputsToolStripMenuItem"
        resources.ApplyResources(Me.StopSimulatingInputsToolStripMenuItem, "StopSimulatingInputsToolStripMenuItem")
        '
        'DriveNameMenuItem
        '
        Me.DriveNameMenuItem.Name = "DriveNameMenuItem"
        resources.ApplyResources(Me.DriveNameMenuItem, "DriveNameMenuItem")
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'ConfigMotorFeedbackToolStripMenuItem
        '
        Me.ConfigMotorFeedbackToolStripMenuItem.Name = "ConfigMotorFeedbackToolStripMenuItem"
        resources.ApplyResources(Me.ConfigMotorFeedbackToolStripMenuItem, "ConfigMotorFeedbackToolStripMenuItem")
        '
        'ProfieSelectToolStripMenuItem4
        '
        Me.ProfieSelectToolStripMenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TrapezoidalToolStripMenuItem, Me.SCurveToolStripMenuItem})
        Me.ProfieSelectToolStripMenuItem4.Name = "ProfieSelectToolStripMenuItem4"
        resources.ApplyResources(Me.ProfieSelectToolStripMenuItem4, "ProfieSelectToolStripMenuItem4")
        '
        'TrapezoidalToolStripMenuItem
        '
        Me.TrapezoidalToolStripMenuItem.Name = "TrapezoidalToolStripMenuItem"
        resources.ApplyResources(Me.TrapezoidalToolStripMenuItem, "TrapezoidalToolStripMenuItem")
        '
        'SCurveToolStripMenuItem
        '
        Me.SCurveToolStripMenuItem.Name = "SCurveToolStripMenuItem"
        resources.ApplyResources(Me.SCurveToolStripMenuItem, "SCurveToolStripMenuItem")
        '
        'AdjustGainToolStripMenuItem
        '
        Me.AdjustGainToolStripMenuItem.Name = "AdjustGainToolStripMenuItem"
        resources.ApplyResources(Me.AdjustGainToolStripMenuItem, "AdjustGainToolStripMenuItem")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'SetPasswordToolStripMenuItem
        '
        Me.SetPasswordToolStripMenuItem.Name = "SetPasswordToolStripMenuItem"
        resources.ApplyResources(Me.SetPasswordToolStripMenuItem, "SetPasswordToolStripMenuItem")
        '
        'ResetPasswordToolStripMenuItem
        '
        Me.ResetPasswordToolStripMenuItem.Name = "ResetPasswordToolStripMenuItem"
        resources.ApplyResources(Me.ResetPasswordToolStripMenuItem, "ResetPasswordToolStripMenuItem")
        '
        'FirmwareVersionToolStripMenuItem
        '
        Me.FirmwareVersionToolStripMenuItem.Name = "FirmwareVersionToolStripMenuItem"
        resources.ApplyResources(Me.FirmwareVersionToolStripMenuItem, "FirmwareVersionToolStripMenuItem")
        '
        'UpdateFirmwareToolStripMenuItem
        '
        Me.UpdateFirmwareToolStripMenuItem.Name = "UpdateFirmwareToolStripMenuItem"
        resources.ApplyResources(Me.UpdateFirmwareToolStripMenuItem, "UpdateFirmwareToolStripMenuItem")
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.UsersManualToolStripMenuItem, Me.CommManualToolStripMenuItem, Me.HardwareManualsToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        resources.ApplyResources(Me.HelpToolStripMenuItem, "HelpToolStripMenuItem")
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        resources.ApplyResources(Me.AboutToolStripMenuItem, "AboutToolStripMenuItem")
        '
        'UsersManualToolStripMenuItem
        '
        Me.UsersManualToolStripMenuItem.Name = "UsersManualToolStripMenuItem"
        resources.ApplyResources(Me.UsersManualToolStripMenuItem, "UsersManualToolStripMenuItem")
        '
        'CommManualToolStripMenuItem
        '
        Me.CommManualToolStripMenuItem.Name = "CommManualToolStripMenuItem"
        resources.ApplyResources(Me.CommManualToolStripMenuItem, "CommManualToolStripMenuItem")
        '
        'HardwareManualsToolStripMenuItem
        '
        Me.HardwareManualsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EncoderReadableToolStripMenuItem, Me.NonEncoderReadableXToolStripMenuItem, Me.IntegratedToolStripMenuItem})
        Me.HardwareManualsToolStripMenuItem.Name = "HardwareManualsToolStripMenuItem"
        resources.ApplyResources(Me.HardwareManualsToolStripMenuItem, "HardwareManualsToolStripMenuItem")
        '
        'EncoderReadableToolStripMenuItem
        '
        Me.EncoderReadableToolStripMenuItem.Name = "EncoderReadableToolStripMenuItem"
        resources.ApplyResources(Me.EncoderReadableToolStripMenuItem, "EncoderReadableToolStripMenuItem")
        '
        'NonEncoderReadableXToolStripMenuItem
        '
        Me.NonEncoderReadableXToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PCM4806XToolStripMenuItem, Me.PCM4826XToolStripMenuItem, Me.PCM7539XToolStripMenuItem, Me.ACM4806XToolStripMenuItem, Me.ACM4826XToolStripMenuItem, Me.ACM7539XToolStripMenuItem})
        Me.NonEncoderReadableXToolStripMenuItem.Name = "NonEncoderReadableXToolStripMenuItem"
        resources.ApplyResources(Me.NonEncoderReadableXToolStripMenuItem, "NonEncoderReadableXToolStripMenuItem")
        '
        'PCM4806XToolStripMenuItem
        '
        Me.PCM4806XToolStripMenuItem.Name = "PCM4806XToolStripMenuItem"
        resources.ApplyResources(Me.PCM4806XToolStripMenuItem, "PCM4806XToolStripMenuItem")
        '
        'PCM4826XToolStripMenuItem
        '
        Me.PCM4826XToolStripMenuItem.Name = "PCM4826XToolStripMenuItem"
        resources.ApplyResources(Me.PCM4826XToolStripMenuItem, "PCM4826XToolStripMenuItem")
        '
        'PCM7539XToolStripMenuItem
        '
        Me.PCM7539XToolStripMenuItem.Name = "PCM7539XToolStripMenuItem"
        resources.ApplyResources(Me.PCM7539XToolStripMenuItem, "PCM7539XToolStripMenuItem")
        '
        'ACM4806XToolStripMenuItem
        '
        Me.ACM4806XToolStripMenuItem.Name = "ACM4806XToolStripMenuItem"
        resources.ApplyResources(Me.ACM4806XToolStripMenuItem, "ACM4806XToolStripMenuItem")
        '
        'ACM4826XToolStripMenuItem
        '
        Me.ACM4826XToolStripMenuItem.Name = "ACM4826XToolStripMenuItem"
        resources.ApplyResources(Me.ACM4826XToolStripMenuItem, "ACM4826XToolStripMenuItem")
        '
        'ACM7539XToolStripMenuItem
        '
        Me.ACM7539XToolStripMenuItem.Name = "ACM7539XToolStripMenuItem"
        resources.ApplyResources(Me.ACM7539XToolStripMenuItem, "ACM7539XToolStripMenuItem")
        '
        'IntegratedToolStripMenuItem
        '
        Me.IntegratedToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem6, Me.RS485ToolStripMenuItem, Me.USBToolStripMenuItem, Me.RS485ToolStripMenuItem1})
        Me.IntegratedToolStripMenuItem.Name = "IntegratedToolStripMenuItem"
        resources.ApplyResources(Me.IntegratedToolStripMenuItem, "IntegratedToolStripMenuItem")
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        resources.ApplyResources(Me.ToolStripMenuItem6, "ToolStripMenuItem6")
        '
        'RS485ToolStripMenuItem
        '
        Me.RS485ToolStripMenuItem.Name = "RS485ToolStripMenuItem"
        resources.ApplyResources(Me.RS485ToolStripMenuItem, "RS485ToolStripMenuItem")
        '
        'USBToolStripMenuItem
        '
        Me.USBToolStripMenuItem.Name = "USBToolStripMenuItem"
        resources.ApplyResources(Me.USBToolStripMenuItem, "USBToolStripMenuItem")
        '
        'RS485ToolStripMenuItem1
        '
        Me.RS485ToolStripMenuItem1.Name = "RS485ToolStripMenuItem1"
        resources.ApplyResources(Me.RS485ToolStripMenuItem1, "RS485ToolStripMenuItem1")
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.ProgramToolStripMenuItem, Me.RealtimeToolStripMenuItem, Me.DriveToolStripMenuItem, Me.CommModeToolStripMenuItem, Me.ProgramsToolStripMenuItem, Me.HelpToolStripMenuItem, Me.EncoderToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.RedoToolStripMenuItem, Me.ToolStripSeparator1, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.SelectAllToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        resources.ApplyResources(Me.EditToolStripMenuItem, "EditToolStripMenuItem")
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        resources.ApplyResources(Me.UndoToolStripMenuItem, "UndoToolStripMenuItem")
        '
        'RedoToolStripMenuItem
        '
        Me.RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        resources.ApplyResources(Me.RedoToolStripMenuItem, "RedoToolStripMenuItem")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        resources.ApplyResources(Me.CutToolStripMenuItem, "CutToolStripMenuItem")
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        resources.ApplyResources(Me.CopyToolStripMenuItem, "CopyToolStripMenuItem")
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        resources.ApplyResources(Me.PasteToolStripMenuItem, "PasteToolStripMenuItem")
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        resources.ApplyResources(Me.SelectAllToolStripMenuItem, "SelectAllToolStripMenuItem")
        '
        'ProgramToolStripMenuItem
        '
        Me.ProgramToolStripMenuItem.Name = "ProgramToolStripMenuItem"
        resources.ApplyResources(Me.ProgramToolStripMenuItem, "ProgramToolStripMenuItem")
        '
        'RealtimeToolStripMenuItem
        '
        Me.RealtimeToolStripMenuItem.Name = "RealtimeToolStripMenuItem"
        resources.ApplyResources(Me.RealtimeToolStripMenuItem, "RealtimeToolStripMenuItem")
        '
        'CommModeToolStripMenuItem
        '
        Me.CommModeToolStripMenuItem.Name = "CommModeToolStripMenuItem"
        resources.ApplyResources(Me.CommModeToolStripMenuItem, "CommModeToolStripMenuItem")
        '
        'ProgramsToolStripMenuItem
        '
        Me.ProgramsToolStripMenuItem.Name = "ProgramsToolStripMenuItem"
        resources.ApplyResources(Me.ProgramsToolStripMenuItem, "ProgramsToolStripMenuItem")
        '
        'EncoderToolStripMenuItem
        '
        Me.EncoderToolStripMenuItem.Name = "EncoderToolStripMenuItem"
        resources.ApplyResources(Me.EncoderToolStripMenuItem, "EncoderToolStripMenuItem")
        '
        'pnlProgram
        '
        Me.pnlProgram.Controls.Add(Me.gbMotion)
        Me.pnlProgram.Controls.Add(Me.gbOther)
        Me.pnlProgram.Controls.Add(Me.gbProgramFlow)
        resources.ApplyResources(Me.pnlProgram, "pnlProgram")
        Me.pnlProgram.Name = "pnlProgram"
        '
        'gbMotion
        '
        Me.gbMotion.Controls.Add(Me.btnMoveTo)
        Me.gbMotion.Controls.Add(Me.btnEStop)
        Me.gbMotion.Controls.Add(Me.btnExtend)
        Me.gbMotion.Controls.Add(Me.btnStop)
        Me.gbMotion.Controls.Add(Me.btnRetract)
        Me.gbMotion.Controls.Add(Me.btnGoAtSpeed)
        resources.ApplyResources(Me.gbMotion, "gbMotion")
        Me.gbMotion.Name = "gbMotion"
        Me.gbMotion.TabStop = False
        '
        'btnMoveTo
        '
        resources.ApplyResources(Me.btnMoveTo, "btnMoveTo")
        Me.btnMoveTo.Name = "btnMoveTo"
        Me.btnMoveTo.UseVisualStyleBackColor = True
        '
        'btnEStop
        '
        resources.ApplyResources(Me.btnEStop, "btnEStop")
        Me.btnEStop.Name = "btnEStop"
        Me.btnEStop.UseVisualStyleBackColor = True
        '
        'btnExtend
        '
        resources.ApplyResources(Me.btnExtend, "btnExtend")
        Me.btnExtend.Name = "btnExtend"
        Me.btnExtend.UseVisualStyleBackColor = True
        '
        'btnStop
        '
        resources.ApplyResources(Me.btnStop, "btnStop")
        Me.btnStop.Name = "btnStop"
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'btnRetract
        '
        resources.ApplyResources(Me.btnRetract, "btnRetract")
        Me.btnRetract.Name = "btnRetract"
        Me.btnRetract.UseVisualStyleBackColor = True
        '
        'btnGoAtSpeed
        '
        resources.ApplyResources(Me.btnGoAtSpeed, "btnGoAtSpeed")
        Me.btnGoAtSpeed.Name = "btnGoAtSpeed"
        Me.btnGoAtSpeed.UseVisualStyleBackColor = True
        '
        'gbOther
        '
        Me.gbOther.Controls.Add(Me.btnEncoder)
        Me.gbOther.Controls.Add(Me.btnComment)
        Me.gbOther.Controls.Add(Me.btnReset)
        Me.gbOther.Controls.Add(Me.btnSetPosition)
        Me.gbOther.Controls.Add(Me.btnSetOutputs)
        Me.gbOther.Controls.Add(Me.btnAbort)
        resources.ApplyResources(Me.gbOther, "gbOther")
        Me.gbOther.Name = "gbOther"
        Me.gbOther.TabStop = False
        '
        'btnEncoder
        '
        resources.ApplyResources(Me.btnEncoder, "btnEncoder")
        Me.btnEncoder.Name = "btnEncoder"
        Me.btnEncoder.UseVisualStyleBackColor = True
        '
        'btnComment
        '
        resources.ApplyResources(Me.btnComment, "btnComment")
        Me.btnComment.Name = "btnComment"
        Me.btnComment.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        resources.ApplyResources(Me.btnReset, "btnReset")
        Me.btnReset.Name = "btnReset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnSetPosition
        '
        resources.ApplyResources(Me.btnSetPosition, "btnSetPosition")
        Me.btnSetPosition.Name = "btnSetPosition"
        Me.btnSetPosition.UseVisualStyleBackColor = True
        '
        'btnSetOutputs
        '
        resources.ApplyResources(Me.btnSetOutputs, "btnSetOutputs")
        Me.btnSetOutputs.Name = "btnSetOutputs"
        Me.btnSetOutputs.UseVisualStyleBackColor = True
        '
        'btnAbort
        '
        resources.ApplyResources(Me.btnAbort, "btnAbort")
        Me.btnAbort.Name = "btnAbort"
        Me.btnAbort.UseVisualStyleBackColor = True
        '
        'gbProgramFlow
        '
        Me.gbProgramFlow.Controls.Add(Me.btnInputInt)
        Me.gbProgramFlow.Controls.Add(Me.btnIntOnPos)
        Me.gbProgramFlow.Controls.Add(Me.btnFinish)
        Me.gbProgramFlow.Controls.Add(Me.btnReturnTo)
        Me.gbProgramFlow.Controls.Add(Me.btnReturn)
        Me.gbProgramFlow.Controls.Add(Me.btnGoToSub)
        Me.gbProgramFlow.Controls.Add(Me.btnWait)
        Me.gbProgramFlow.Controls.Add(Me.btnJumpNTimes)
        Me.gbProgramFlow.Controls.Add(Me.btnGoTo)
        Me.gbProgramFlow.Controls.Add(Me.btnGoToIf)
        resources.ApplyResources(Me.gbProgramFlow, "gbProgramFlow")
        Me.gbProgramFlow.Name = "gbProgramFlow"
        Me.gbProgramFlow.TabStop = False
        '
        'btnInputInt
        '
        resources.ApplyResources(Me.btnInputInt, "btnInputInt")
        Me.btnInputInt.Name = "btnInputInt"
        Me.btnInputInt.UseVisualStyleBackColor = True
        '
        'btnIntOnPos
        '
        resources.ApplyResources(Me.btnIntOnPos, "btnIntOnPos")
        Me.btnIntOnPos.Name = "btnIntOnPos"
        Me.btnIntOnPos.UseVisualStyleBackColor = True
        '
        'btnFinish
        '
        resources.ApplyResources(Me.btnFinish, "btnFinish")
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.UseVisualStyleBackColor = True
        '
        'btnReturnTo
        '
        resources.ApplyResources(Me.btnReturnTo, "btnReturnTo")
        Me.btnReturnTo.Name = "btnReturnTo"
        Me.btnReturnTo.UseVisualStyleBackColor = True
        '
        'btnReturn
        '
        resources.ApplyResources(Me.btnReturn, "btnReturn")
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.UseVisualStyleBackColor = True
        '
        'btnGoToSub
        '
        resources.ApplyResources(Me.btnGoToSub, "btnGoToSub")
        Me.btnGoToSub.Name = "btnGoToSub"
        Me.btnGoToSub.UseVisualStyleBackColor = True
        '
        'btnWait
        '
        resources.ApplyResources(Me.btnWait, "btnWait")
        Me.btnWait.Name = "btnWait"
        Me.btnWait.UseVisualStyleBackColor = True
        '
        'btnJumpNTimes
        '
        resources.ApplyResources(Me.btnJumpNTimes, "btnJumpNTimes")
        Me.btnJumpNTimes.Name = "btnJumpNTimes"
        Me.btnJumpNTimes.UseVisualStyleBackColor = True
        '
        'btnGoTo
        '
        resources.ApplyResources(Me.btnGoTo, "btnGoTo")
        Me.btnGoTo.Name = "btnGoTo"
        Me.btnGoTo.UseVisualStyleBackColor = True
        '
        'btnGoToIf
        '
        resources.ApplyResources(Me.btnGoToIf, "btnGoToIf")
        Me.btnGoToIf.Name = "btnGoToIf"
        Me.btnGoToIf.UseVisualStyleBackColor = True
        '
        'gbIO
        '
        Me.gbIO.Controls.Add(Me.lblSpeedError)
        Me.gbIO.Controls.Add(Me.Label9)
        Me.gbIO.Controls.Add(Me.Label10)
        Me.gbIO.Controls.Add(Me.lblSpeed)
        Me.gbIO.Controls.Add(Me.lblCounterError)
        Me.gbIO.Controls.Add(Me.Label7)
        Me.gbIO.Controls.Add(Me.Label3)
        Me.gbIO.Controls.Add(Me.lblInputs)
        Me.gbIO.Controls.Add(Me.lblIO4)
        Me.gbIO.Controls.Add(Me.lblCounter)
        Me.gbIO.Controls.Add(Me.lblIO3)
        Me.gbIO.Controls.Add(Me.lblIO2)
        Me.gbIO.Controls.Add(Me.Label11)
        Me.gbIO.Controls.Add(Me.lblIO1)
        Me.gbIO.Controls.Add(Me.ShapeContainer1)
        resources.ApplyResources(Me.gbIO, "gbIO")
        Me.gbIO.Name = "gbIO"
        Me.gbIO.TabStop = False
        '
        'lblSpeedError
        '
        resources.ApplyResources(Me.lblSpeedError, "lblSpeedError")
        Me.lblSpeedError.Name = "lblSpeedError"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'lblSpeed
        '
        resources.ApplyResources(Me.lblSpeed, "lblSpeed")
        Me.lblSpeed.Name = "lblSpeed"
        '
        'lblCounterError
        '
        resources.ApplyResources(Me.lblCounterError, "lblCounterError")
        Me.lblCounterError.Name = "lblCounterError"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'lblInputs
        '
        resources.ApplyResources(Me.lblInputs, "lblInputs")
        Me.lblInputs.Name = "lblInputs"
        '
        'lblIO4
        '
        resources.ApplyResources(Me.lblIO4, "lblIO4")
        Me.lblIO4.Name = "lblIO4"
        '
        'lblCounter
        '
        resources.ApplyResources(Me.lblCounter, "lblCounter")
        Me.lblCounter.Name = "lblCounter"
        '
        'lblIO3
        '
        resources.ApplyResources(Me.lblIO3, "lblIO3")
        Me.lblIO3.Name = "lblIO3"
        '
        'lblIO2
        '
        resources.ApplyResources(Me.lblIO2, "lblIO2")
        Me.lblIO2.Name = "lblIO2"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'lblIO1
        '
        resources.ApplyResources(Me.lblIO1, "lblIO1")
        Me.lblIO1.Name = "lblIO1"
        '
        'ShapeContainer1
        '
        resources.ApplyResources(Me.ShapeContainer1, "ShapeContainer1")
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.inpOval4, Me.inpOval3, Me.inpOval1, Me.inpOval2, Me.outOval4, Me.outOval3, Me.outOval2, Me.outOval1})
        Me.ShapeContainer1.TabStop = False
        '
        'inpOval4
        '
        resources.ApplyResources(Me.inpOval4, "inpOval4")
        Me.inpOval4.Name = "inpOval4"
        '
        'inpOval3
        '
        resources.ApplyResources(Me.inpOval3, "inpOval3")
        Me.inpOval3.Name = "inpOval3"
        '
        'inpOval1
        '
        resources.ApplyResources(Me.inpOval1, "inpOval1")
        Me.inpOval1.Name = "inpOval1"
        '
        'inpOval2
        '
        resources.ApplyResources(Me.inpOval2, "inpOval2")
        Me.inpOval2.Name = "inpOval2"
        '
        'outOval4
        '
        resources.ApplyResources(Me.outOval4, "outOval4")
        Me.outOval4.Name = "outOval4"
        '
        'outOval3
        '
        resources.ApplyResources(Me.outOval3, "outOval3")
        Me.outOval3.Name = "outOval3"
        '
        'outOval2
        '
        resources.ApplyResources(Me.outOval2, "outOval2")
        Me.outOval2.Name = "outOval2"
        '
        'outOval1
        '
        resources.ApplyResources(Me.outOval1, "outOval1")
        Me.outOval1.Name = "outOval1"
        '
        'gbRun
        '
        Me.gbRun.Controls.Add(Me.cmbProgramToRun)
        Me.gbRun.Controls.Add(Me.btnStartProgram)
        Me.gbRun.Controls.Add(Me.Label15)
        Me.gbRun.Controls.Add(Me.btnStopProgram)
        resources.ApplyResources(Me.gbRun, "gbRun")
        Me.gbRun.Name = "gbRun"
        Me.gbRun.TabStop = False
        '
        'cmbProgramToRun
        '
        Me.cmbProgramToRun.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProgramToRun.FormattingEnabled = True
        resources.ApplyResources(Me.cmbProgramToRun, "cmbProgramToRun")
        Me.cmbProgramToRun.Name = "cmbProgramToRun"
        '
        'btnStartProgram
        '
        resources.ApplyResources(Me.btnStartProgram, "btnStartProgram")
        Me.btnStartProgram.BackColor = System.Drawing.Color.Green
        Me.btnStartProgram.ForeColor = System.Drawing.Color.White
        Me.btnStartProgram.Name = "btnStartProgram"
        Me.btnStartProgram.UseVisualStyleBackColor = False
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'btnStopProgram
        '
        resources.ApplyResources(Me.btnStopProgram, "btnStopProgram")
        Me.btnStopProgram.BackColor = System.Drawing.Color.Red
        Me.btnStopProgram.ForeColor = System.Drawing.Color.White
        Me.btnStopProgram.Name = "btnStopProgram"
        Me.btnStopProgram.UseVisualStyleBackColor = False
        '
        'gbEdit
        '
        Me.gbEdit.Controls.Add(Me.btnCopy)
        Me.gbEdit.Controls.Add(Me.btnPaste)
        Me.gbEdit.Controls.Add(Me.btnDownload)
        Me.gbEdit.Controls.Add(Me.btnPlot)
        Me.gbEdit.Controls.Add(Me.btnRemove)
        Me.gbEdit.Controls.Add(Me.btnNew)
        Me.gbEdit.Controls.Add(Me.btnViewEdit)
        Me.gbEdit.Controls.Add(Me.Label2)
        Me.gbEdit.Controls.Add(Me.tbStartLocation)
        Me.gbEdit.Controls.Add(Me.Label1)
        Me.gbEdit.Controls.Add(Me.tbProgramName)
        resources.ApplyResources(Me.gbEdit, "gbEdit")
        Me.gbEdit.Name = "gbEdit"
        Me.gbEdit.TabStop = False
        '
        'btnCopy
        '
        resources.ApplyResources(Me.btnCopy, "btnCopy")
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'btnPaste
        '
        resources.ApplyResources(Me.btnPaste, "btnPaste")
        Me.btnPaste.Name = "btnPaste"
        Me.btnPaste.UseVisualStyleBackColor = True
        '
        'btnDownload
        '
        resources.ApplyResources(Me.btnDownload, "btnDownload")
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.UseVisualStyleBackColor = True
        '
        'btnPlot
        '
        resources.ApplyResources(Me.btnPlot, "btnPlot")
        Me.btnPlot.Name = "btnPlot"
        Me.btnPlot.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        resources.ApplyResources(Me.btnRemove, "btnRemove")
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        resources.ApplyResources(Me.btnNew, "btnNew")
        Me.btnNew.Name = "btnNew"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnViewEdit
        '
        resources.ApplyResources(Me.btnViewEdit, "btnViewEdit")
        Me.btnViewEdit.Name = "btnViewEdit"
        Me.btnViewEdit.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'tbStartLocation
        '
        resources.ApplyResources(Me.tbStartLocation, "tbStartLocation")
        Me.tbStartLocation.Name = "tbStartLocation"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'tbProgramName
        '
        resources.ApplyResources(Me.tbProgramName, "tbProgramName")
        Me.tbProgramName.Name = "tbProgramName"
        '
        'lblLength
        '
        resources.ApplyResources(Me.lblLength, "lblLength")
        Me.lblLength.Name = "lblLength"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "txt"
        resources.ApplyResources(Me.SaveFileDialog1, "SaveFileDialog1")
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "txt"
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        resources.ApplyResources(Me.OpenFileDialog1, "OpenFileDialog1")
        '
        'autoSaveTimer
        '
        Me.autoSaveTimer.Interval = 60000
        '
        'pnlProgram2
        '
        Me.pnlProgram2.Controls.Add(Me.gbEdit)
        resources.ApplyResources(Me.pnlProgram2, "pnlProgram2")
        Me.pnlProgram2.Name = "pnlProgram2"
        '
        'pnlDebug
        '
        Me.pnlDebug.Controls.Add(Me.GroupBox3)
        resources.ApplyResources(Me.pnlDebug, "pnlDebug")
        Me.pnlDebug.Name = "pnlDebug"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.tbSlowTime)
        Me.GroupBox3.Controls.Add(Me.tbFastTime)
        Me.GroupBox3.Controls.Add(Me.btnSet)
        Me.GroupBox3.Controls.Add(Me.tbDebug)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'tbSlowTime
        '
        resources.ApplyResources(Me.tbSlowTime, "tbSlowTime")
        Me.tbSlowTime.Name = "tbSlowTime"
        '
        'tbFastTime
        '
        resources.ApplyResources(Me.tbFastTime, "tbFastTime")
        Me.tbFastTime.Name = "tbFastTime"
        '
        'btnSet
        '
        resources.ApplyResources(Me.btnSet, "btnSet")
        Me.btnSet.Name = "btnSet"
        Me.btnSet.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 100
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.White
        Me.ImageList1.Images.SetKeyName(0, "nosolutions2.PNG")
        '
        'FormMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.gbIO)
        Me.Controls.Add(Me.pnlDebug)
        Me.Controls.Add(Me.gbRun)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.lblLength)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.pnlProgram2)
        Me.Controls.Add(Me.pnlImmediate)
        Me.Controls.Add(Me.pnlProgram)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "FormMain"
        Me.Opacity = 0.99
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.pnlImmediate.ResumeLayout(False)
        Me.gbDebug.ResumeLayout(False)
        Me.gbDebug.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.pnlProgram.ResumeLayout(False)
        Me.gbMotion.ResumeLayout(False)
        Me.gbOther.ResumeLayout(False)
        Me.gbProgramFlow.ResumeLayout(False)
        Me.gbIO.ResumeLayout(False)
        Me.gbIO.PerformLayout()
        Me.gbRun.ResumeLayout(False)
        Me.gbRun.PerformLayout()
        Me.gbEdit.ResumeLayout(False)
        Me.gbEdit.PerformLayout()
        Me.pnlProgram2.ResumeLayout(False)
        Me.pnlDebug.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
