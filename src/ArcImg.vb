'The archive of pictures that Principale takes its icons and backgrounds from: PictureBox8 the
'default background, PictureBox9 the custom one (loaded from Sfondo.<ext>), PictureBox14 and 15 the
'online and offline icons. The pictures are blank placeholders: no art ships with this build.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ArcImg
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.SuspendLayout()
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox15.Name = "PictureBox15"
        Me.Controls.Add(Me.PictureBox8)
        Me.Controls.Add(Me.PictureBox9)
        Me.Controls.Add(Me.PictureBox14)
        Me.Controls.Add(Me.PictureBox15)
        Me.Name = "ArcImg"
        Me.Text = "ArcImg"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
End Class
