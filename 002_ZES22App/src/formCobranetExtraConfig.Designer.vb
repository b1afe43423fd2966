<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formCobranetExtraConfig
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Name = "formCobranetExtraConfig"
        Me.ResumeLayout(False)
    End Sub

End Class
