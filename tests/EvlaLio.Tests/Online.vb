' The internet indicator and what the start does online, against the vendor's site stand-in.
' This build's version is 6.0.1, that is 1000001 in the 7-digit form.
Public Class Online

    Private Shared Function Log() As String
        Return Programma.Cartella & "/Aggiornamenti.log"
    End Function

    <Fact>
    Public Sub OnlineSalvaIlNumeroAggiornamentiELAssistenza()
        Programma.Installa(Programma.Amministratore)
        Programma.Sql("UPDATE TABNumeroAssistenza SET NumeroAssistenza=1234567 WHERE ID=0")
        Using New Sito(versioneAgg:="7")
            Using programma As New Programma
                programma.AttendiAvvio()
                Assert.Equal("1", programma.Principale.TextBoxInternetCheck.Text)
                Assert.Equal(1234567, GetType(EvlaLio.Principale).GetField("NumeroAssistenza", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(programma.Principale))
            End Using
        End Using
        Assert.Equal("7", Programma.Sql("SELECT Numero FROM AggiornamentiV WHERE ID=1"))
    End Sub

    <Fact>
    Public Sub UnaVersioneNuovaSulSitoAggiornaConCopiaDelDatabase()
        Programma.Installa(Programma.Amministratore)
        ' Year and Month are concatenated with no padding, so month 3 gives a name ending in
        ' "3.mdb" and month 11 one ending in "11.mdb".
        Dim copia = Programma.Cartella & "/AutoBackup/" & Today.Year & Today.Month & ".mdb"
        File.Delete(copia)
        File.Delete(Log())
        ' A site version above this build's gives the update offer, which shows 1000001 as 6.0.01
        ' and 1000105 as 6.1.05. Yes makes the program copy the database and end.
        Using New Sito(versione:="1000105")
            Using programma As New Programma
                Assert.Equal("State utilizzando la versione 6.0.01 " & vbCrLf & "E' disponibile l'aggiornamento alla versione 6.1.05 " & vbCrLf & "Si desidera aggiornare il software ora?", programma.Rispondi("Yes"))
                programma.AttendiFine()
            End Using
        End Using
        ' The copy must equal the database byte for byte, so nothing changed the database after
        ' the copy was made.
        Assert.Equal(File.ReadAllBytes(Programma.Database), File.ReadAllBytes(copia))
        ' The updater runs as its own process and may write its log after the program has ended,
        ' so the test polls for the file.
        Programma.Attendi(Function() File.Exists(Log()), "l'avvio dell'aggiornamento")
        Assert.EndsWith("avviato con: open", File.ReadAllText(Log()).Trim())
    End Sub

    <Fact>
    Public Sub SenzaProgrammaDiAggiornamentoLoDice()
        Programma.Installa(Programma.Amministratore)
        Dim aggiornatore = Programma.Cartella & "/TORVALIOAggiornamenti.exe"
        ' The updater is moved aside rather than deleted, so Finally can put it back even when an
        ' assertion fails.
        File.Move(aggiornatore, aggiornatore & ".via")
        Try
            Using New Sito(versione:="1000105")
                Using programma As New Programma
                    programma.Rispondi("Yes")
                    Assert.Equal("Il supporto per l'aggiornamento automatico non è stato installato.", programma.Rispondi("OK"))
                    ' Without the updater, the message is shown and the start continues to the
                    ' main window instead of ending.
                    programma.AttendiAvvio()
                End Using
            End Using
        Finally
            File.Move(aggiornatore & ".via", aggiornatore)
        End Try
    End Sub

    <Fact>
    Public Sub LaVersioneDiReteSiAllineaAQuestaVersione()
        Programma.Installa(Programma.Amministratore)
        Programma.Sql("UPDATE TABNumeroV SET NumeroV=1000200 WHERE ID=0")
        Using programma As New Programma
            Assert.StartsWith("ATTENZIONE!!!" & vbCr & "Si consiglia di aggiornare la versione del software", programma.Rispondi("No"))
            programma.AttendiAvvio()
        End Using
        Assert.Equal("1000200", Programma.Sql("SELECT NumeroV FROM TABNumeroV"))

        Programma.Sql("UPDATE TABNumeroV SET NumeroV=1000000 WHERE ID=0")
        Using programma As New Programma
            programma.AttendiAvvio()
        End Using
        Assert.Equal("1000001", Programma.Sql("SELECT NumeroV FROM TABNumeroV"))
    End Sub

    ''' <summary>Waits until the program has downloaded this file of the site beside itself.</summary>
    Private Shared Sub Scaricato(ByVal sito As Sito, ByVal nome As String)
        ' The published bytes are read once. Polling then compares the program's copy until it
        ' matches, so a missing file (IOException) or a partial file (unequal) only means another
        ' try after 50 ms.
        Dim pubblicato = File.ReadAllBytes(sito.Software & "/" & nome)
        Programma.Attendi(Function()
                              Try
                                  Return File.ReadAllBytes(Programma.Cartella & "/" & nome).SequenceEqual(pubblicato)
                              Catch ex As IOException ' not there yet, or still being written by the download
                                  Return False
                              End Try
                          End Function, nome & " scaricato")
    End Sub

    <Fact>
    Public Sub InModalitaRemotaMySqlDataEMysqldumpMancantiVengonoScaricati()
        Programma.Installa(Programma.Amministratore)
        Dim dump = Programma.Cartella & "/mysqldump.exe"
        Using sito As New Sito
            File.Delete(Programma.Cartella & "/MySql.Data.dll")
            File.Delete(dump)
            ' The iSystem setting is 1 only until this Using ends, which is after the program has
            ' closed.
            Using Programma.Impostazione("iSystem", "1")
                Using programma As New Programma
                    programma.AttendiAvvio()
                    Scaricato(sito, "MySql.Data.dll")
                    Scaricato(sito, "mysqldump.exe")
                End Using
            End Using
        End Using
        ' The downloaded file lacks the execute permission, so chmod gives it back; this lets it
        ' run as a program from the folder.
        Programma.Esegui("chmod", "+x """ & dump & """")
    End Sub

    <Fact>
    Public Sub ConIlSitoSpentoLAvvioNonDiceNulla()
        Programma.Installa(Programma.Amministratore)
        Dim libreria = Programma.Cartella & "/MySql.Data.dll"
        Dim salvata = File.ReadAllBytes(libreria)
        File.Delete(libreria)
        Try
            Using programma As New Programma
                programma.AttendiAvvio()
                Assert.Equal("1", programma.Principale.TextBoxInternetCheck.Text)
                Assert.Empty(Programma.Finestre().Where(Function(f) f IsNot programma.Principale))
            End Using
            Assert.False(File.Exists(libreria) AndAlso New FileInfo(libreria).Length > 0)
        Finally
            ' The saved bytes are written back whatever the outcome, since the test removed the
            ' library from the shared program folder.
            File.WriteAllBytes(libreria, salvata)
        End Try
    End Sub

    <Fact>
    Public Sub SenzaRispostaDalServerDiProvaNessunControlloOnline()
        Programma.Installa(Programma.Amministratore)
        Using New Sito(versione:="1000105", versioneAgg:="9")
            ' A host under .invalid never resolves, so the online check fails. The indicator shows
            ' 0, no update offer appears despite V.txt, and AggiornamentiV keeps 0 despite
            ' Vagg.txt 9.
            Using Programma.Impostazione("HostProva", "probe.invalid")
                Using programma As New Programma
                    programma.AttendiAvvio()
                    Assert.Equal("0", programma.Principale.TextBoxInternetCheck.Text)
                    Assert.Empty(Programma.Finestre().Where(Function(f) f IsNot programma.Principale))
                End Using
            End Using
        End Using
        Assert.Equal("0", Programma.Sql("SELECT Numero FROM AggiornamentiV WHERE ID=1"))
    End Sub
End Class
