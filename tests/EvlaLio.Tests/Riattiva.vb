''' <summary>
''' Drives the reactivation window opened from ToolStripMenuItem52. It lists users whose Attivo is
''' NO, and its Button1 reactivates the user on the current row: it sets Attivo to SI, adds a
''' Personale row, logs an Operazioni line and reloads the list. A second test drops Personale to
''' check that the failure is reported to the user.
''' </summary>
Public Class Riattiva

    <Fact>
    Public Sub LAmministratoreRiattivaGliUtentiNonAttivi()
        Programma.Installa(Programma.Amministratore, "Sara Neri,NRESRA70D50H501Z,sara,Operatore,NO", "Paolo Gialli,GLLPLA60E15F839Y,paolo,Operatore,NO")
        Using programma As New Programma
            programma.AttendiAvvio()
            programma.Menu(programma.Principale.ToolStripMenuItem52)
            Dim lista = programma.Finestra(Of EvlaLio.RiattivaUtente)()
            ' Column 1 of each row holds name, CF, four spaces, "Ruolo : " and the role with a
            ' trailing space. Rows appear in insertion order.
            Dim righe = Function() lista.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(1).Value.ToString()).ToArray()
            Assert.Equal({"Sara Neri NRESRA70D50H501Z    Ruolo : Operatore ", "Paolo Gialli GLLPLA60E15F839Y    Ruolo : Operatore "}, righe())

            ' The grid belongs to the program's thread, so CurrentCell is set through Invoke.
            ' Button1 acts on the row of the current cell.
            lista.Invoke(Sub() lista.DataGridView1.CurrentCell = lista.DataGridView1(1, 0))
            Programma.Premi(lista.Button1)
            Programma.Attendi(Function() lista.DataGridView1.RowCount = 1, "una riga sola")
            Assert.Equal({"Paolo Gialli GLLPLA60E15F839Y    Ruolo : Operatore "}, righe())
            ' The administrator got ID 1, so Sara, inserted next, has ID 2.
            Assert.Equal("Sara Neri|SI", Programma.Sql("SELECT Nome,Attivo FROM Utente WHERE ID=2"))
            ' The note carries the first 10 characters of Today.ToString(), and the three numeric
            ' columns are 0.
            Assert.Equal("NRESRA70D50H501Z|Sara Neri|0|0|0|Riattivato in data " & Today.ToString().Substring(0, 10), Programma.Sql("SELECT CF,Impiegato,UfficioID,UtenteID,Livello,Nota FROM Personale"))
            Assert.Equal(CStr(Today) & "|L'Utente con username: Sara Neri è stato riattivato", Programma.Sql("SELECT Data,Testo FROM Operazioni WHERE ID=(SELECT max(ID) FROM Operazioni)"))

            ' With no inactive user left the button is disabled.
            lista.Invoke(Sub() lista.DataGridView1.CurrentCell = lista.DataGridView1(1, 0))
            Programma.Premi(lista.Button1)
            ' The wait needs both an empty list and a disabled button.
            Programma.Attendi(Function() lista.DataGridView1.RowCount = 0 And Not lista.Button1.Enabled, "la lista vuota")
            Assert.Equal("0", Programma.Sql("SELECT count(*) FROM Utente WHERE Attivo='NO'"))
        End Using
    End Sub

    ' A database without Personale: the reactivation stops there, and the user is told.
    <Fact>
    Public Sub UnErroreNellaRiattivazioneVieneDetto()
        Programma.Installa(Programma.Amministratore, "Sara Neri,NRESRA70D50H501Z,sara,Operatore,NO")
        ' Dropping the table after Installa makes the Personale step of the reactivation fail.
        Programma.Sql("DROP TABLE Personale")
        Using programma As New Programma
            programma.AttendiAvvio()
            programma.Menu(programma.Principale.ToolStripMenuItem52)
            Dim lista = programma.Finestra(Of EvlaLio.RiattivaUtente)()
            lista.Invoke(Sub() lista.DataGridView1.CurrentCell = lista.DataGridView1(1, 0))
            Programma.Premi(lista.Button1)
            Assert.StartsWith("Unexpected error", programma.Rispondi("OK"))
            ' The row still leaves the list after the error message.
            Programma.Attendi(Function() lista.DataGridView1.RowCount = 0, "la lista aggiornata")
        End Using
    End Sub
End Class
