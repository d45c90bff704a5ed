''' <summary>
''' Start-up tests, each preparing the database and its folder through Programma's shared helpers
''' before a Programma instance is started inside Using. On a new database, the first run must ask
''' for the administrator and open InsUtente. It must also leave the seeded rows checked here, with
''' today's install date and Licenza -1 in DatiSoftware. The custom background is loaded only when
''' Table19 names Personalizzato png and Sfondo.png exists: the second run shows a 3×2 picture
''' becoming Principale's BackgroundImage. Without Database.mdb the program reports error 5059 and
''' keeps giving unexpected errors until it ends. It never creates the file, because
''' OleDbConnection.Open refuses a missing one.
''' </summary>
Public Class Avvio

    <Fact>
    Public Sub PrimoAvvioCreaLeTabelleIniziaLaProvaEChiedeLAmministratore()
        Programma.NuovoDatabase()
        Using programma As New Programma
            Assert.Equal("Per prima cosa inserire i dati dell'Utente Amministratore", programma.Rispondi("OK"))
            programma.Finestra(Of EvlaLio.InsUtente)()
            programma.AttendiAvvio()
            Assert.Equal("0|" & CStr(Today) & "|0000000000|-1", Programma.Sql("SELECT ID,DataInstall,Sblocco,Licenza FROM DatiSoftware"))
            Assert.Equal("0|1000000", Programma.Sql("SELECT * FROM TABNumeroAssistenza"))
            Assert.Equal("1|0", Programma.Sql("SELECT * FROM AggiornamentiV"))
            Assert.Equal("1", Programma.Sql("SELECT count(*) FROM Table19 WHERE CODICE='MOD2'"))
            Assert.True(programma.Principale.DatiInterniToolStripMenuItem.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub LoSfondoPersonalizzatoSiCaricaSeIlFileEsiste()
        Programma.Installa(Programma.Amministratore)
        Programma.Sql("INSERT INTO Table19 (CODICE,CampoA1,CampoA2) VALUES ('Sfondo','Personalizzato','png')")
        Dim sfondo = Programma.Cartella & "/Sfondo.png"
        IO.File.Delete(sfondo)
        Using programma As New Programma
            programma.AttendiAvvio()
            Assert.Empty(Programma.Finestre().Where(Function(f) f IsNot programma.Principale))
            Assert.Null(programma.Principale.BackgroundImage)
        End Using

        Using immagine As New Bitmap(3, 2)
            immagine.Save(sfondo, Imaging.ImageFormat.Png)
        End Using
        Try
            Using programma As New Programma
                programma.AttendiAvvio()
                Assert.Equal(New Size(3, 2), programma.Principale.BackgroundImage.Size)
            End Using
        Finally
            IO.File.Delete(sfondo)
        End Try
    End Sub

    <Fact>
    Public Sub SenzaDatabaseIlProgrammaLoDiceETermina()
        IO.File.Delete(Programma.Database)
        Using programma As New Programma
            Assert.StartsWith("ERRORE 5059" & vbCr, programma.Rispondi("OK"))
            Do Until programma.Terminato
                Assert.StartsWith("Unexpected error", programma.Rispondi("OK"))
            Loop
            programma.AttendiFine()
        End Using
        Assert.False(IO.File.Exists(Programma.Database))
    End Sub
End Class
