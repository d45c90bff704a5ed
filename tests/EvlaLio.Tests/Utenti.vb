''' <summary>
''' Checks who becomes the current user at start. On an empty database, the InsUtente form refuses a
''' partial entry, then stores the first user as an active Amministratore and fills Principale with
''' it. When several users are active, SelUtente lists only the active ones and accepts only the
''' chosen user's password. The role decides which menu items are enabled or available.
''' </summary>
Public Class Utenti

    <Fact>
    Public Sub IlPrimoAmministratoreVieneSalvatoEDiventaLUtenteCorrente()
        Programma.NuovoDatabase()
        Using programma As New Programma
            ' With no user in the table, a message comes first, then the InsUtente form.
            programma.Rispondi("OK")
            Dim scheda = programma.Finestra(Of EvlaLio.InsUtente)()
            Programma.Scrivi(scheda.TextBox1, "Anna Bianchi")
            Programma.Premi(scheda.Button1)
            Assert.Equal("Inserire il Nome e la Password dell'Utente Amministratore.", programma.Rispondi("OK"))
            Assert.Equal("0", Programma.Sql("SELECT count(*) FROM Utente"))

            Programma.Scrivi(scheda.TextBox2, "BNCNNA85B41F205X")
            Programma.Scrivi(scheda.TextBox3, "parola")
            Programma.Premi(scheda.Button1)
            Programma.Attendi(Function() scheda.IsDisposed, "la chiusura della scheda")
            Dim p = programma.Principale
            Assert.Equal("Anna Bianchi|BNCNNA85B41F205X|1", p.TextBox6.Text & "|" & p.TextBox4.Text & "|" & p.TextBoxID.Text)
        End Using
        ' SELECT * gives ID, Nome, CF, Password, Ruolo, Attivo: the form set the role and SI
        ' itself.
        Assert.Equal("1|Anna Bianchi|BNCNNA85B41F205X|parola|Amministratore|SI", Programma.Sql("SELECT * FROM Utente"))

        ' The next start goes straight to the main window.
        Using programma As New Programma
            programma.AttendiAvvio()
            ' With one user, the next start shows no selection window and no message.
            Assert.Empty(Programma.Finestre().Where(Function(f) f IsNot programma.Principale))
        End Using
    End Sub

    <Fact>
    Public Sub ConPiuUtentiAttiviSiAccedeSoloConLaPasswordGiusta()
        Programma.Installa(Programma.Amministratore, "Luca Verdi,VRDLCU90C10L219K,luca,Operatore,SI", "Sara Neri,NRESRA70D50H501Z,sara,Operatore,NO")
        Using programma As New Programma
            Dim scelta = programma.Finestra(Of EvlaLio.SelUtente)()
            Assert.Equal({"Mario Rossi", "Luca Verdi"}, scelta.ComboBox1.Items.Cast(Of String)())
            ' Index 0 is Mario Rossi, tried first with Luca's password; it is refused, so no user
            ' fills TextBox6.
            scelta.Invoke(Sub() scelta.ComboBox1.SelectedIndex = 0)
            Programma.Scrivi(scelta.TextBox1, "luca")
            Programma.Premi(scelta.Button1)
            Assert.Equal("Password errata!", programma.Rispondi("OK"))
            Dim p = programma.Principale
            Assert.Equal("", p.TextBox6.Text)

            Programma.Scrivi(scelta.TextBox1, "segreta")
            Programma.Premi(scelta.Button1)
            Programma.Attendi(Function() scelta.IsDisposed, "la chiusura della scelta")
            Assert.Equal("Mario Rossi|RSSMRA80A01H501U|1", p.TextBox6.Text & "|" & p.TextBox4.Text & "|" & p.TextBoxID.Text)
            ' An administrator gets ToolStripMenuItem48 and ToolStripMenuItem52 but not
            ' ToolStripMenuItem47.
            Assert.False(p.ToolStripMenuItem47.Enabled)
            Assert.True(p.ToolStripMenuItem48.Enabled)
            Assert.True(p.ToolStripMenuItem52.Enabled And p.ToolStripMenuItem52.Available)
        End Using
    End Sub

    <Fact>
    Public Sub UnOperatoreNonVedeRiattivaAccount()
        Programma.Installa(Programma.Amministratore, "Luca Verdi,VRDLCU90C10L219K,luca,Operatore,SI")
        Using programma As New Programma
            Dim scelta = programma.Finestra(Of EvlaLio.SelUtente)()
            ' Index 1 is Luca Verdi, who has ID 2.
            scelta.Invoke(Sub() scelta.ComboBox1.SelectedIndex = 1)
            Programma.Scrivi(scelta.TextBox1, "luca")
            Programma.Premi(scelta.Button1)
            Programma.Attendi(Function() scelta.IsDisposed, "la chiusura della scelta")
            Dim p = programma.Principale
            Assert.Equal("Luca Verdi|2", p.TextBox6.Text & "|" & p.TextBoxID.Text)
            ' Not available, so Programma.Menu would refuse this item for an operator.
            Assert.False(p.ToolStripMenuItem52.Available)
        End Using
    End Sub
End Class
