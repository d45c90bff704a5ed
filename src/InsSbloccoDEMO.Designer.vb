<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InsSbloccoDEMO
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 60)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "InsSbloccoDEMO"
        Me.Text = "Codice di Sblocco"
        Me.ResumeLayout(False)
    End Sub
End Class
