''' <summary>
''' Tests of Opzioni &gt; Database &gt; Esporta: AvviaEsporta opens the Backup form and presses
''' ESPORTA, then each test picks a destination and follows the messages in order. A successful copy
''' writes a Database&lt;digits&gt;.mdb identical to the live file and sets Principale.OneSave to 1.
''' A cancelled or failed copy leaves OneSave at 0. The Item pictures folder is copied only after a
''' Yes and a second folder choice. In remote mode (iSystem 1) a Database*.sql dump of the server is
''' also written beside the .mdb.
''' </summary>
Public Class Esporta

    ''' <summary>The pictures folder Item beside the database: with two pictures, or none at all.</summary>
    Public Shared Sub Immagini(ByVal presenti As Boolean)
        ' Item is removed with its contents first, so nothing left from an earlier test changes
        ' the result; with presenti False it stays absent.
        Dim item = Programma.Cartella & "/Item"
        If Directory.Exists(item) Then Directory.Delete(item, True)
        If presenti Then
            Directory.CreateDirectory(item)
            File.WriteAllText(item & "/occhiale1.jpg", "uno")
            File.WriteAllText(item & "/occhiale2.jpg", "due")
        End If
    End Sub

    ''' <summary>After the start, Opzioni > Database > Esporta, then ESPORTA.</summary>
    Friend Shared Function AvviaEsporta(ByVal programma As Programma) As EvlaLio.Backup
        ' The start-up must be over before the menu is used; the Backup form returned is left
        ' waiting for the folder choice each test makes next.
        programma.AttendiAvvio()
        programma.Menu(programma.Principale.EsportaToolStripMenuItem)
        Dim backup = programma.Finestra(Of EvlaLio.Backup)()
        Programma.Premi(backup.Button1)
        Return backup
    End Function

    <Fact>
    Public Sub CopiaIlDatabaseEPoiLeImmaginiNellaCartellaScelta()
        ' A second, inactive user is installed so the copied database holds more than the
        ' administrator.
        Programma.Installa(Programma.Amministratore, "Sara Neri,NRESRA70D50H501Z,sara,Operatore,NO")
        Immagini(True)
        Dim destinazione = Programma.NuovaCartella()
        Using programma As New Programma
            Dim backup = AvviaEsporta(programma)
            programma.ScegliCartella(backup.FolderBrowserDialog1, destinazione)
            Assert.Equal("I Dati sono stati copiati nella directory : " & destinazione, programma.Rispondi("OK"))
            Assert.Equal("Esportare anche la cartella immagini prodotti?", programma.Rispondi("Yes"))
            ' The pictures destination is chosen through Principale's own folder dialog, not
            ' Backup's, and it is the same folder, so Item ends up inside destinazione.
            programma.ScegliCartella(programma.Principale.FolderBrowserDialog1, destinazione)
            Assert.Equal("Esportazione delle immagini completata.", programma.Rispondi("OK"))
            Assert.Equal(1, programma.Principale.OneSave)
            ' Backup must close on its own after the pictures step, and the test waits for that
            ' before the program is ended.
            Programma.Attendi(Function() backup.IsDisposed, "la chiusura di Esporta")
        End Using
        ' Exactly one copy is expected, named Database plus digits (such as Database123.mdb), and
        ' it must be byte for byte the live file.
        Dim copia = Directory.GetFiles(destinazione, "Database*.mdb").Single()
        Assert.Matches("/Database[0-9]+\.mdb$", copia)
        Assert.Equal(File.ReadAllBytes(Programma.Database), File.ReadAllBytes(copia))
        Assert.Equal({"occhiale1.jpg", "occhiale2.jpg"}, Directory.GetFiles(destinazione & "/Item").Select(AddressOf Path.GetFileName).OrderBy(Function(n) n))
    End Sub

    <Fact>
    Public Sub SenzaCartellaSceltaNonCopiaNulla()
        Programma.Installa(Programma.Amministratore)
        Using programma As New Programma
            Dim backup = AvviaEsporta(programma)
            programma.ScegliCartella(backup.FolderBrowserDialog1, Nothing)
            Assert.Equal("Operazione Annullata!" & vbCr & "I dati non sono stati copiati.", programma.Rispondi("OK"))
            Assert.Equal(0, programma.Principale.OneSave)
        End Using
    End Sub

    <Fact>
    Public Sub UnaCopiaNonRiuscitaVieneDetta()
        Programma.Installa(Programma.Amministratore)
        Using programma As New Programma
            Dim backup = AvviaEsporta(programma)
            ' A path under a folder that does not exist makes the copy fail: VB error 76 (path not
            ' found) is reported in Form Backup and OneSave stays 0.
            programma.ScegliCartella(backup.FolderBrowserDialog1, Programma.NuovaCartella() & "/rimossa")
            Assert.StartsWith("Unexpected error 76 in Form Backup", programma.Rispondi("OK"))
            Assert.Equal(0, programma.Principale.OneSave)
        End Using
    End Sub

    <Fact>
    Public Sub SenzaCartellaItemLoDiceENonCopiaImmagini()
        Programma.Installa(Programma.Amministratore)
        Immagini(False)
        Dim destinazione = Programma.NuovaCartella()
        Using programma As New Programma
            Dim backup = AvviaEsporta(programma)
            programma.ScegliCartella(backup.FolderBrowserDialog1, destinazione)
            programma.Rispondi("OK")
            programma.Rispondi("Yes")
            Assert.StartsWith("Impossibile trovare la cartella immagini", programma.Rispondi("OK"))
        End Using
        ' With no Item folder to copy, the database copy is the only entry left in the
        ' destination.
        Assert.Single(Directory.GetFileSystemEntries(destinazione))
    End Sub

    <Fact>
    Public Sub InModalitaRemotaScriveAncheIlDumpDelServer()
        Programma.Installa(Programma.Amministratore)
        ' The server tables are rebuilt with known rows, so the dump can be searched for their
        ' exact INSERT lines.
        Programma.MySql("DROP TABLE IF EXISTS Utente, Table19;" &
                        "CREATE TABLE Utente (ID int primary key, Nome VARCHAR(255), CF VARCHAR(255), Password VARCHAR(255), Ruolo VARCHAR(255), Attivo VARCHAR(255));" &
                        "CREATE TABLE Table19 (ID int primary key, CODICE VARCHAR(255), CampoA1 VARCHAR(255));" &
                        "INSERT INTO Utente VALUES (1,'Mario Rossi','RSSMRA80A01H501U','segreta','Amministratore','SI');" &
                        "INSERT INTO Table19 VALUES (7,'Sfondo','SfondoBase')")
        Dim destinazione = Programma.NuovaCartella()
        ' iSystem 1 switches the program to remote mode for the runs inside this Using.
        Using Programma.Impostazione("iSystem", "1")
            Using programma As New Programma
                Dim backup = AvviaEsporta(programma)
                programma.ScegliCartella(backup.FolderBrowserDialog1, destinazione)
                ' In remote mode, Yes answers the question about exporting from the remote server;
                ' the test waits for the .mdb copy to appear before checking OneSave.
                Assert.StartsWith("L'esportazione dei dati dal server remoto", programma.Rispondi("Yes"))
                Programma.Attendi(Function() Directory.GetFiles(destinazione, "Database*.mdb").Any(), "la copia del database")
                Assert.Equal(1, programma.Principale.OneSave)
            End Using
        End Using
        Dim dump = File.ReadAllText(Directory.GetFiles(destinazione, "Database*.sql").Single())
        Assert.Matches("INSERT INTO `Utente` VALUES\s*\(1,'Mario Rossi','RSSMRA80A01H501U','segreta','Amministratore','SI'\);", dump)
        Assert.Matches("INSERT INTO `Table19` VALUES\s*\(7,'Sfondo','SfondoBase'\);", dump)
        Assert.Equal(File.ReadAllBytes(Programma.Database), File.ReadAllBytes(Directory.GetFiles(destinazione, "Database*.mdb").Single()))
    End Sub

    <Fact>
    Public Sub InModalitaRemotaUnDumpNonRiuscitoLoDice()
        Programma.Installa(Programma.Amministratore)
        Dim destinazione = Programma.NuovaCartella()
        ' A wrong iPassword makes the dump fail: the user is warned, the .mdb is still copied, and
        ' OneSave stays 0.
        Using remoto = Programma.Impostazione("iSystem", "1"), password = Programma.Impostazione("iPassword", "sbagliata")
            Using programma As New Programma
                Dim backup = AvviaEsporta(programma)
                programma.ScegliCartella(backup.FolderBrowserDialog1, destinazione)
                programma.Rispondi("Yes")
                Assert.Equal("ATTENZIONE!!!" & vbCr & "I dati del server remoto non sono stati esportati.", programma.Rispondi("OK"))
                Programma.Attendi(Function() Directory.GetFiles(destinazione, "Database*.mdb").Any(), "la copia del database")
                Assert.Equal(0, programma.Principale.OneSave)
            End Using
        End Using
    End Sub
End Class
