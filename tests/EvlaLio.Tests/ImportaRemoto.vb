' Remote mode (iSystem 1) against the MariaDB that App.config names.
Public Class ImportaRemoto

    ''' <summary>
    ''' Each file is written into a new folder of its own, so the same name can be used in more than
    ''' one call.
    ''' </summary>
    Private Shared Function NuovoFile(ByVal nome As String, ByVal testo As String) As String
        Dim cartella = Programma.NuovaCartella()
        File.WriteAllText(cartella & "/" & nome, testo)
        Return cartella & "/" & nome
    End Function

    ''' <summary>
    ''' Opzioni > Database > Importa in remote mode with this .sql file (Nothing: the choice is
    ''' cancelled), leaving the .mdb as it is; esito is the start of the message on the .sql import.
    ''' </summary>
    Private Shared Sub Importa(ByVal dump As String, Optional ByVal esito As String = "Importazione Terminata.")
        ' In remote mode the import has two steps in a fixed order, the .sql first and then the
        ' .mdb; the .mdb choice is always cancelled here, so the local database is left alone.
        Using programma As New Programma
            Dim importa = EvlaLio.Tests.Importa.AvviaImporta(programma)
            Assert.Equal("1) Importare il file .sql", programma.Rispondi("OK"))
            If dump Is Nothing Then
                ' A cancelled .sql choice is reported as the file being removed, and no
                ' remote-import messages follow.
                programma.AnnullaFile(importa.OpenFileDialog2)
                Assert.Equal("Il file selezionato è stato rimosso.", programma.Rispondi("OK"))
            Else
                programma.ScegliFile(importa.OpenFileDialog2, dump)
                ' esito defaults to a clean finish; a partial import begins with a warning
                ' instead, and either way the remote-import end message comes next.
                Assert.StartsWith(esito, programma.Rispondi("OK"))
                Assert.Equal("Importazione Remota Terminata.", programma.Rispondi("OK"))
            End If
            Assert.Equal("2) Importare il file .mdb", programma.Rispondi("OK"))
            programma.AnnullaFile(importa.OpenFileDialog1)
            ' These answers dismiss the cancellation message and decline the pictures.
            programma.Rispondi("OK")
            programma.Rispondi("No")
        End Using
    End Sub

    Private Shared Function Esporta() As String
        Dim cartella = Programma.NuovaCartella()
        Using programma As New Programma
            Dim backup = EvlaLio.Tests.Esporta.AvviaEsporta(programma)
            programma.ScegliCartella(backup.FolderBrowserDialog1, cartella)
            programma.Rispondi("Yes")
            ' The export is waited for through its .mdb copy before the program is closed and the
            ' single .sql dump is returned.
            Programma.Attendi(Function() Directory.GetFiles(cartella, "Database*.mdb").Any(), "la copia del database")
        End Using
        Return Directory.GetFiles(cartella, "Database*.sql").Single()
    End Function

    Private Shared Function Righe() As String
        ' Both tables are read in ID order and joined with #, so one string comparison covers
        ' both; with Utente empty the text starts with #.
        Return Programma.MySql("SELECT ID,Nome,CF,Password,Ruolo,Attivo FROM Utente ORDER BY ID") & "#" & Programma.MySql("SELECT ID,CODICE,CampoA1 FROM Table19 ORDER BY ID")
    End Function

    <Fact>
    Public Sub UnDumpDiEsportaRiportaIlServerAlleSueRighe()
        Programma.Installa(Programma.Amministratore)
        ' The remote database is dropped and created empty, so only the imports below make its
        ' tables.
        Programma.MySql("DROP DATABASE " & Configuration.ConfigurationManager.AppSettings("iDatabase") & ";CREATE DATABASE " & Configuration.ConfigurationManager.AppSettings("iDatabase"))
        Using Programma.Impostazione("iSystem", "1")
            ' A first import into the empty database makes its tables.
            Importa(NuovoFile("vuoto.sql", ""))
            Programma.MySql("INSERT INTO Utente (Nome,CF,Password,Ruolo,Attivo) VALUES ('Mario Rossi','RSSMRA80A01H501U','segreta','Amministratore','SI'),('Sara Neri','NRESRA70D50H501Z','sara','Operatore','NO');" &
                            "INSERT INTO Table19 (CODICE,CampoA1) VALUES ('Sfondo','SfondoBase'),('MOD2','')")
            Dim attese = Righe()
            Dim dump = Esporta()
            ' A Comuni line is added to the dump, yet after the imports that table must hold no
            ' rows.
            File.AppendAllText(dump, "INSERT INTO `Comuni` VALUES (1);" & vbLf)

            ' Deleting, changing and adding rows makes the server differ from the dump, so the
            ' import must undo all three.
            Programma.MySql("DELETE FROM Utente WHERE ID=2;UPDATE Table19 SET CampoA1='Personale' WHERE ID=1;INSERT INTO Table19 (CODICE) VALUES ('Nuovo')")
            Assert.NotEqual(attese, Righe())
            Importa(dump)
            Assert.Equal(attese, Righe())

            ' Elimina finds every table made by the last import, so the same import works again.
            Importa(dump)
            Assert.Equal(attese, Righe())
            Assert.Equal("0", Programma.MySql("SELECT count(*) FROM Comuni"))
        End Using
    End Sub

    <Fact>
    Public Sub SenzaFileSqlNonToccaIlServer()
        Programma.Installa(Programma.Amministratore)
        Programma.MySql("DROP TABLE IF EXISTS Utente;CREATE TABLE Utente (ID int primary key, Nome VARCHAR(255));INSERT INTO Utente VALUES (5,'Resta')")
        Using Programma.Impostazione("iSystem", "1")
            Importa(Nothing)
        End Using
        ' With no .sql chosen, the server row stays as inserted, shown as ID and name separated by
        ' a tab.
        Assert.Equal("5	Resta", Programma.MySql("SELECT * FROM Utente"))
    End Sub

    <Fact>
    Public Sub UnaRigaNonImportataVieneDetta()
        Programma.Installa(Programma.Amministratore)
        Using Programma.Impostazione("iSystem", "1")
            ' The first INSERT has one value too many for Utente and fails while the second
            ' succeeds, so the message counts one command not imported.
            Importa(NuovoFile("righe.sql", "INSERT INTO `Utente` VALUES (1,'Mario Rossi','RSSMRA80A01H501U','segreta','Amministratore','SI','in più');" & vbLf &
                                           "INSERT INTO `Table19` (ID,CODICE,CampoA1) VALUES (7,'Sfondo','SfondoBase');" & vbLf),
                    "ATTENZIONE!!!" & vbCrLf & "1 comandi non sono stati importati.")
        End Using
        ' Utente stays empty and only the Table19 row is there.
        Assert.Equal("#7	Sfondo	SfondoBase", Righe())
    End Sub
End Class
