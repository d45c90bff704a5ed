' Lists the non-administrator users marked inactive in an Access database and lets the operator
' reactivate the selected one. The connection is built once from the database path typed on the
' main form, then opened and closed around each operation. Loading the form fills the grid; the
' button updates the user, adds a staff record and an operation log entry, then reloads the grid.
' Clicking a cell only changes row highlighting.
Imports System.Data.OleDb

Public Class RiattivaUtente

    ''' <summary>
    ''' The path is read when the form is created, so a later change on the main form does not
    ''' affect this connection.
    ''' </summary>
    Private objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    Private Sub RiattivaUtente_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        riempilista()
    End Sub
    Private Sub riempilista()
        ' Any runtime error in this routine jumps to L0, which closes the connection, warns the
        ' user and appends a line to the error log.
        On Error GoTo L0

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        'Pulisco la Lista
        DataGridView1.Rows.Clear()

        'Controllo il numero record da visualizzare
        Dim strSQL As String
        ' The count is read first because the loop below reads exactly that many rows from the
        ' second query.
        strSQL = "SELECT Count(*) FROM Utente WHERE Ruolo <> 'Amministratore' AND Attivo='NO'"
        Dim objCommand0 As OleDbCommand = New OleDbCommand(strSQL, objConnection)
        Dim objReader0 As OleDbDataReader = objCommand0.ExecuteReader()
        objReader0.Read()
        Dim Conta As Integer = objReader0.Item(0)
        objReader0.Close()
        If Conta > 0 Then
            'Carico dati
            strSQL = "SELECT * FROM Utente WHERE Ruolo <> 'Amministratore' AND Attivo='NO'"
            Dim objCommand As OleDbCommand = New OleDbCommand(strSQL, objConnection)
            Dim objReader As OleDbDataReader = objCommand.ExecuteReader()
            ' The grid was just cleared, so each new row's index equals Indice. Column 0 gets the
            ' first field, which the button later uses as the ID parameter; column 1 gets fields
            ' 1, 2 and 4 joined as display text.
            For Indice As Integer = 0 To Conta - 1
                'Leggo il Record e lo carico nella Lista
                objReader.Read()
                DataGridView1.Rows.Add(1)
                DataGridView1.Item(1, Indice).Value = objReader.Item(1) & " " & objReader.Item(2) & "    Ruolo : " & objReader.Item(4) & " "
                DataGridView1.Item(0, Indice).Value = objReader.Item(0)
            Next
            objReader.Close()
            ' The button is enabled only when at least one row exists, so the click handler always
            ' has a current row to read.
            Button1.Enabled = True
        Else
            'Non risultano Utenti Non attivi
            Button1.Enabled = False
        End If

        If objConnection.State = ConnectionState.Open Then
            objConnection.Close()
        End If
        Exit Sub

' Error handler for the routine; it closes the connection so the next call can reopen it.
L0:
        If objConnection.State = ConnectionState.Open Then
            objConnection.Close()
        End If
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            Dim percorso As String = Application.StartupPath & "\Error.log"
            ' Appends one line to Error.log in the program folder; hour and minute are not
            ' zero-padded, so five past nine is written 9:5.
            IO.File.AppendAllText(percorso, DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Any exception here closes the connection, tells the user and reloads the list.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Try
            Dim strSQL As String

            'Seleziono il Record
            strSQL = "SELECT * FROM Utente WHERE ID = ?"
            Dim objCommand0 As OleDbCommand = New OleDbCommand(strSQL, objConnection)
            ' OleDb binds "?" placeholders by position, so the order of AddWithValue calls must
            ' match the order of the placeholders.
            objCommand0.Parameters.AddWithValue("?", DataGridView1.Item(0, DataGridView1.CurrentRow.Index).Value)
            Dim objReader0 As OleDbDataReader = objCommand0.ExecuteReader()
            ' This row stays open while the update and inserts run, because its fields 1 and 2 are
            ' read below and it is only closed afterwards.
            objReader0.Read()

            'Modifico l'utente
            strSQL = "UPDATE Utente SET Attivo='SI' WHERE ID = ?"
            Dim objCommand As OleDbCommand = New OleDbCommand(strSQL, objConnection)
            objCommand.Parameters.AddWithValue("?", DataGridView1.Item(0, DataGridView1.CurrentRow.Index).Value)
            objCommand.ExecuteScalar()

            'Inserisco in Personale
            strSQL = "INSERT INTO Personale (CF,Impiegato,UfficioID,UtenteID,Livello,Nota) VALUES "
            ' UfficioID, UtenteID and Livello are stored as the literal 0; only CF, Impiegato and
            ' Nota come from parameters.
            strSQL = strSQL & "(?,?,0,0,0,?)"
            Dim objCommand1 As OleDbCommand = New OleDbCommand(strSQL, objConnection)
            objCommand1.Parameters.AddWithValue("?", objReader0.Item(2).ToString)
            objCommand1.Parameters.AddWithValue("?", objReader0.Item(1).ToString)
            ' Keeps the first ten characters of the current-culture date text, meant to drop the
            ' time part.
            objCommand1.Parameters.AddWithValue("?", "Riattivato in data " & Date.Today.ToString.Substring(0, 10))
            objCommand1.ExecuteScalar()

            'Scrivo in Operazioni
            Dim Utente As String
            Utente = Principale.TextBox6.Text & " (" & Principale.TextBox4.Text & ")"
            Dim Imp As String
            Imp = CStr(objReader0.Item(1))
            strSQL = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
            Dim objCommand2 As OleDbCommand = New OleDbCommand(strSQL, objConnection)
            objCommand2.Parameters.AddWithValue("?", CStr(Now.Date))
            ' Hour and minute are joined without padding, so 14:07 is stored as 14:7.
            objCommand2.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
            objCommand2.Parameters.AddWithValue("?", "L'Utente con username: " & Imp & " è stato riattivato")
            objCommand2.Parameters.AddWithValue("?", Utente)
            objCommand2.ExecuteScalar()

            'Chiudo
            objReader0.Close()

            ' The connection is closed before reloading because riempilista opens it only when
            ' closed and closes it again when done.
            If objConnection.State = ConnectionState.Open Then
                objConnection.Close()
            End If

            'Riempilista
            riempilista()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Open Then
                objConnection.Close()
            End If
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            riempilista()
        End Try

    End Sub

    ''' <summary>
    ''' Resets every row to white, then paints the current row yellow, so only one row is
    ''' highlighted at a time.
    ''' </summary>
    Private Sub EvidenziaLineaConto()
        'Evidenzio anche l'altra la riga selezionata
        If DataGridView1.RowCount > 0 Then
            For Indice As Integer = 0 To DataGridView1.RowCount - 1
                DataGridView1.Rows(Indice).DefaultCellStyle.BackColor = Color.White
            Next
            DataGridView1.CurrentRow.DefaultCellStyle.BackColor = Color.Yellow
        End If
    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        EvidenziaLineaConto()
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub
End Class
