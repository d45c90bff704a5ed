<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InsUtente
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 15)
        Me.Label1.Text = "Nome"
        Me.TextBox1.Location = New System.Drawing.Point(130, 12)
        Me.TextBox1.Size = New System.Drawing.Size(200, 22)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 47)
        Me.Label2.Text = "Codice Fiscale"
        Me.TextBox2.Location = New System.Drawing.Point(130, 44)
        Me.TextBox2.Size = New System.Drawing.Size(200, 22)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 79)
        Me.Label3.Text = "Password"
        Me.TextBox3.Location = New System.Drawing.Point(130, 76)
        Me.TextBox3.Size = New System.Drawing.Size(200, 22)
        Me.TextBox3.UseSystemPasswordChar = True
        Me.Button1.BackColor = System.Drawing.Color.GreenYellow
        Me.Button1.Location = New System.Drawing.Point(230, 110)
        Me.Button1.Size = New System.Drawing.Size(100, 40)
        Me.Button1.Text = "Salva"
        Me.Button1.UseVisualStyleBackColor = False
        Me.ClientSize = New System.Drawing.Size(350, 165)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "InsUtente"
        Me.Text = "Utente Amministratore"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
