<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormContinuousMove
    Inherits FormExtend

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.lblDistance.Text = "Direction"
        Me.tbDistance.Visible = False
        Me.lblDistanceUnits.Visible = False
        Me.cmbDirection.Visible = True
        '
        'FormContinuousMove
        '
        Me.Name = "FormContinuousMove"
        Me.Text = "Continuous Move"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
