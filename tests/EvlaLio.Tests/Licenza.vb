' The trial of 60 days and the unlock code. No test knows a right code: only wrong ones are tried.
Public Class Licenza

    ''' <summary>
    ''' Starts the program once on a new database with only the administrator, then moves the
    ''' install date and the date of every Operazioni row back by giorni days, written in the same
    ''' CStr(Today) text form the program itself writes into Operazioni.
    ''' </summary>
    Private Shared Sub InstallatoDaGiorni(ByVal giorni As Integer)
        Programma.Installa(Programma.Amministratore)
        Programma.Sql("UPDATE DatiSoftware SET DataInstall='" & CStr(Today.AddDays(-giorni)) & "'")
        Programma.Sql("UPDATE Operazioni SET Data='" & CStr(Today.AddDays(-giorni)) & "'")
    End Sub

    <Fact>
    Public Sub NegliUltimiDieciGiorniAvvisaEProsegue()
        ' 55 days into a 60-day trial leaves 5, so the start warns (note the two spaces before the
        ' number), and after OK it carries on to the main window.
        InstallatoDaGiorni(55)
        Using programma As New Programma
            Assert.StartsWith("La versione Demo si bloccherà tra giorni  5" & vbCr, programma.Rispondi("OK"))
            programma.AttendiAvvio()
            Assert.True(programma.Principale.ToolStripMenuItem57.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ScadutaLaProvaUnCodiceErratoChiudeIlProgramma()
        ' 61 days is past the 60-day trial, so the start asks with a Yes/No box for an activation
        ' code.
        InstallatoDaGiorni(61)
        Using programma As New Programma
            Assert.StartsWith("Richiesto codice di attivazione valido.", programma.Rispondi("Yes"))
            programma.RispondiInput("ABC123")
            Assert.Equal("Codice Errato", programma.Rispondi("OK"))
            programma.AttendiFine()
        End Using
        Assert.Equal("ABC123|-1", Programma.Sql("SELECT Sblocco,Licenza FROM DatiSoftware"))
    End Sub

    <Fact>
    Public Sub ScadutaLaProvaSenzaCodiceIlProgrammaTermina()
        InstallatoDaGiorni(61)
        Using programma As New Programma
            ' Answering No to the code request shows how to obtain a code, then the program ends.
            programma.Rispondi("No")
            Assert.StartsWith("Per ottenere il codice di accesso,", programma.Rispondi("OK"))
            programma.AttendiFine()
        End Using
    End Sub

    <Fact>
    Public Sub UnDatabaseDiUnAltroPcChiedeUnNuovoCodiceOTermina()
        Programma.Installa(Programma.Amministratore)
        ' With a CodiceHD other than the one written by the first start, the database no longer
        ' matches this PC.
        Programma.Sql("UPDATE DatiSoftware SET CodiceHD='12345'")
        Using programma As New Programma
            Assert.StartsWith("Il Database in uso non ha un corretto Codice di Sblocco.", programma.Rispondi("Yes"))
            programma.RispondiInput("XYZ")
            ' Unlike the expired trial, a wrong code here gives "Codice Errato!" and the how-to
            ' message, and the start then goes on to the main window.
            Assert.Equal("Codice Errato!", programma.Rispondi("OK"))
            Assert.StartsWith("Per ottenere il codice di accesso,", programma.Rispondi("OK"))
            programma.AttendiAvvio()
            Assert.True(programma.Principale.ToolStripMenuItem57.Enabled)
        End Using
        ' No right code was given, so the mismatch remains and the next start asks again; No ends
        ' it.
        Using programma As New Programma
            programma.Rispondi("No")
            programma.AttendiFine()
        End Using
    End Sub

    <Fact>
    Public Sub InserisciCodiceSbloccoRifiutaUnaRispostaVuotaEUnCodiceErrato()
        Programma.Installa(Programma.Amministratore)
        Using programma As New Programma
            programma.AttendiAvvio()
            programma.Menu(programma.Principale.ToolStripMenuItem57)
            ' An empty answer is refused with a message and a second OK box, and Sblocco keeps its
            ' stored value instead of taking the empty text.
            programma.RispondiInput("")
            Assert.Equal("Codice Errato!", programma.Rispondi("OK"))
            programma.Rispondi("OK")
            Assert.Equal("0000000000", Programma.Sql("SELECT Sblocco FROM DatiSoftware"))

            programma.Menu(programma.Principale.ToolStripMenuItem57)
            programma.RispondiInput("12345")
            Assert.Equal("Codice Errato!", programma.Rispondi("OK"))
            Assert.StartsWith("Per ottenere il codice di accesso,", programma.Rispondi("OK"))
            Programma.Attendi(Function() programma.Principale.ToolStripMenuItem57.Enabled, "Inserisci Codice Sblocco ancora attivo")
        End Using
        Assert.Equal("12345|-1", Programma.Sql("SELECT Sblocco,Licenza FROM DatiSoftware"))
    End Sub
End Class
