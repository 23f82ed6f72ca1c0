<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormFinish
    Inherits FormAbort

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'FormFinish
        '
        Me.Name = "FormFinish"
        Me.Text = "Finish"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
