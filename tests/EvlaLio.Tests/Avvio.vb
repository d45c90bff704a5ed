Imports Xunit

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
End Class
