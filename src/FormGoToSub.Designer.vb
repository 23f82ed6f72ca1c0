<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGoToSub
    Inherits FormGoTo

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'FormGoToSub
        '
        Me.Name = "FormGoToSub"
        Me.Text = "Go To Subroutine"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
