<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormReturnTo
    Inherits FormGoTo

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'FormReturnTo
        '
        Me.Name = "FormReturnTo"
        Me.Text = "Return To"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
