''' <summary>
''' Tests of Opzioni &gt; Database &gt; Importa, driven through AvviaImporta, which opens ImportDB
''' and presses IMPORTA. After a warning, a chosen .mdb replaces Database.mdb and the old file is
''' kept as a Database*Import.mdb copy. The start-up checks then run again on the new data. Choosing
''' the file in use, or no file, leaves the database as it was. After the database step the program
''' asks about the pictures. An accepted Item folder replaces the current one, which is renamed
''' ItemOLD…, while a cancelled or declined folder leaves it in place.
''' </summary>
Public Class Importa

    ''' <summary>A Database.mdb made on this PC with these users, kept in a folder of its own.</summary>
    Private Shared Function AltroDatabase(ByVal amministratore As String, ParamArray ByVal altri As String()) As String
        ' The other database is made by installing these users into the live file and copying it
        ' away; the caller then installs its own data over the live file.
        Programma.Installa(amministratore, altri)
        Dim cartella = Programma.NuovaCartella()
        File.Copy(Programma.Database, cartella & "/Database.mdb")
        Return cartella & "/Database.mdb"
    End Function

    ''' <summary>After the start, Opzioni > Database > Importa, then IMPORTA.</summary>
    Friend Shared Function AvviaImporta(ByVal programma As Programma) As EvlaLio.ImportDB
        programma.AttendiAvvio()
        programma.Menu(programma.Principale.ImportaToolStripMenuItem)
        Dim importa = programma.Finestra(Of EvlaLio.ImportDB)()
        Programma.Premi(importa.Button1)
        Return importa
    End Function

    Private Shared Function CopieDatate() As String()
        Return Directory.GetFiles(Programma.Cartella, "Database*Import.mdb")
    End Function

    <Fact>
    Public Sub SostituisceIDatiTenendoUnaCopiaDatataDelVecchioDatabase()
        Dim altro = AltroDatabase("Giulia Blu,BLUGLI75A41H501A,giulia,Amministratore,SI", "Luca Verdi,VRDLCU90C10L219K,luca,Operatore,SI", "Sara Neri,NRESRA70D50H501Z,sara,Operatore,NO")
        Programma.Installa(Programma.Amministratore)
        ' Dated copies from earlier tests are removed, so Single below finds only the one made by
        ' this import.
        For Each copia In CopieDatate()
            File.Delete(copia)
        Next
        Dim vecchio As Byte()
        Using programma As New Programma
            Dim importa = AvviaImporta(programma)
            ' Read after the start-up but before the import, so it is exactly the content the
            ' dated copy must keep.
            vecchio = File.ReadAllBytes(Programma.Database)
            programma.ScegliFile(importa.OpenFileDialog1, altro)
            Assert.StartsWith("ATTENZIONE !!!", programma.Rispondi("Yes"))
            Assert.Equal("I dati sono stati importati.", programma.Rispondi("OK"))

            ' The start-up checks run on the new data: two active users, so one is chosen.
            Dim scelta = programma.Finestra(Of EvlaLio.SelUtente)()
            ' SelUtente is already open when the pictures question is answered, and it lists only
            ' the two active imported users, not the inactive one.
            Assert.Equal("Importare anche la cartella immagini prodotti?", programma.Rispondi("No"))
            Assert.Equal({"Giulia Blu", "Luca Verdi"}, scelta.ComboBox1.Items.Cast(Of String)())
            ' SelectedIndex is set through Invoke so it runs on the form's own thread, as WinForms
            ' requires for controls.
            scelta.Invoke(Sub() scelta.ComboBox1.SelectedIndex = 0)
            Programma.Scrivi(scelta.TextBox1, "giulia")
            Programma.Premi(scelta.Button1)
            Programma.Attendi(Function() scelta.IsDisposed, "l'accesso")
            ' Logging in as the imported administrator enables Riattiva Account, because one
            ' imported user is inactive; the list shows that user with CF and role.
            programma.Menu(programma.Principale.ToolStripMenuItem52)
            Dim lista = programma.Finestra(Of EvlaLio.RiattivaUtente)()
            Assert.Equal("Sara Neri NRESRA70D50H501Z    Ruolo : Operatore ", lista.DataGridView1(1, 0).Value)
        End Using
        Assert.Equal("Giulia Blu/Luca Verdi/Sara Neri", Programma.Sql("SELECT Nome FROM Utente"))
        ' The live database now holds all three imported users, and the single dated copy equals
        ' the file as it was before the import.
        Assert.Equal(vecchio, File.ReadAllBytes(CopieDatate().Single()))
    End Sub

    <Fact>
    Public Sub IlDatabaseInUsoNonVieneImportato()
        Programma.Installa(Programma.Amministratore)
        For Each copia In CopieDatate()
            File.Delete(copia)
        Next
        Using programma As New Programma
            Dim importa = AvviaImporta(programma)
            ' Choosing the database already in use is refused after the warning: no dated copy is
            ' made and the user row is unchanged.
            programma.ScegliFile(importa.OpenFileDialog1, Programma.Database)
            programma.Rispondi("Yes")
            Assert.StartsWith("Il BataDase che si è scelto di importare" & vbCr & "è quello attualmente in uso.", programma.Rispondi("OK"))
            programma.Rispondi("No")
        End Using
        Assert.Empty(CopieDatate())
        Assert.Equal("Mario Rossi", Programma.Sql("SELECT Nome FROM Utente"))
    End Sub

    <Fact>
    Public Sub SenzaFileSceltoNonImportaNulla()
        Programma.Installa(Programma.Amministratore)
        Dim prima As Byte()
        Using programma As New Programma
            Dim importa = AvviaImporta(programma)
            prima = File.ReadAllBytes(Programma.Database)
            ' The cancelled choice is reported, the later No declines the pictures, and the
            ' database bytes stay as they were.
            programma.AnnullaFile(importa.OpenFileDialog1)
            Assert.Equal("Operazione Annullata!" & vbCr & "I dati non sono stati importati.", programma.Rispondi("OK"))
            programma.Rispondi("No")
        End Using
        Assert.Equal(prima, File.ReadAllBytes(Programma.Database))
    End Sub

    ''' <summary>Importa with no database chosen, then Yes to the pictures, from this folder (Nothing: cancelled).</summary>
    Private Shared Sub ImportaImmagini(ByVal programma As Programma, ByVal cartella As String)
        ' After the cancelled database choice and its message, Yes goes on to the pictures folder
        ' choice.
        Dim importa = AvviaImporta(programma)
        programma.AnnullaFile(importa.OpenFileDialog1)
        programma.Rispondi("OK")
        programma.Rispondi("Yes")
        programma.ScegliCartella(importa.FolderBrowserDialog1, cartella)
    End Sub

    <Fact>
    Public Sub LeImmaginiImportateSostituisconoLaCartellaItem()
        Programma.Installa(Programma.Amministratore)
        Esporta.Immagini(True)
        ' The new pictures sit in a folder named Item, so the import takes them without the
        ' warning about other folder names.
        Dim nuove = Programma.NuovaCartella() & "/Item"
        Directory.CreateDirectory(nuove)
        File.WriteAllText(nuove & "/montatura1.jpg", "tre")
        File.WriteAllText(nuove & "/montatura2.jpg", "quattro")
        ' Old renamed folders are removed first, so exactly one ItemOLD folder can be expected
        ' afterwards.
        For Each vecchia In Directory.GetDirectories(Programma.Cartella, "ItemOLD*")
            Directory.Delete(vecchia, True)
        Next
        Using programma As New Programma
            ImportaImmagini(programma, nuove)
            Assert.Equal("Importazione delle immagini completata.", programma.Rispondi("OK"))
        End Using
        ' The previous Item is kept under an ItemOLD name with its old pictures, and Item now
        ' holds only the imported ones.
        Dim rinominata = Directory.GetDirectories(Programma.Cartella, "ItemOLD*").Single()
        Assert.Equal({"occhiale1.jpg", "occhiale2.jpg"}, Directory.GetFiles(rinominata).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n))
        Assert.Equal({"montatura1.jpg", "montatura2.jpg"}, Directory.GetFiles(Programma.Cartella & "/Item").Select(AddressOf Path.GetFileName).OrderBy(Function(n) n))
    End Sub

    ' Cancelling the choice of the pictures folder, or declining a folder not named Item, leaves the old
    ' Item folder where it was.
    <Fact>
    Public Sub SenzaImmaginiScelteLaCartellaItemResta()
        Programma.Installa(Programma.Amministratore)
        Esporta.Immagini(True)
        For Each vecchia In Directory.GetDirectories(Programma.Cartella, "ItemOLD*")
            Directory.Delete(vecchia, True)
        Next
        Dim altra = Programma.NuovaCartella()
        Using programma As New Programma
            ImportaImmagini(programma, Nothing)
            Assert.Equal("Operazione Annullata!" & vbCr & "Le immagini non sono state importate.", programma.Rispondi("OK"))

            ' The second round runs in the same program, so the import can be started again after
            ' a cancellation.
            ImportaImmagini(programma, altra)
            Assert.StartsWith("Attenzione! La cartella selezionata", programma.Rispondi("No"))
            Assert.Equal("Operazione Annullata!" & vbCr & "Le immagini non sono state importate.", programma.Rispondi("OK"))
        End Using
        Assert.Empty(Directory.GetDirectories(Programma.Cartella, "ItemOLD*"))
        Assert.Equal({"occhiale1.jpg", "occhiale2.jpg"}, Directory.GetFiles(Programma.Cartella & "/Item").Select(AddressOf Path.GetFileName).OrderBy(Function(n) n))
    End Sub
End Class
