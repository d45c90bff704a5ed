' Unlocks the demo, sets the main form's menus by the number of active users, and rebuilds the
' MySQL server schema. sblocco and ControlloUtenti use the shared OleDb connection objConnection,
' opening it when closed and closing it on the normal path; both send errors to a message box and
' a line in Error.log under the program folder. Elimina, CREA2 and Adegua2 each open their own
' connection to the server named by Principale's text boxes. Elimina drops the tables, CREA2
' recreates them in skeleton form with plain CREATE TABLE, and Adegua2 completes them, so they
' must run in that order.
Imports System.Data.OleDb
Imports System.IO
Imports MySql.Data.MySqlClient


Partial Public Class ImportDB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Derives a code from the stored hardware code and compares it with the stored unlock code. On
    ''' a match it marks the license in DatiSoftware and disables menu item 57. On a match or a
    ''' mismatch it then calls controllaSECliente. An empty stored code returns quietly.
    ''' </summary>
    Friend Sub sblocco()
        On Error GoTo Trap
        InsSbloccoDEMO.MdiParent = Principale
        InsSbloccoDEMO.Show()
        InsSbloccoDEMO.Close()
        ' The connection is opened only when closed, so a caller may leave it open and this method
        ' still works.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim sql As String = "SELECT Sblocco FROM DatiSoftware"
        Dim cmd As OleDbCommand = New OleDbCommand(sql, objConnection)
        Dim rd As OleDbDataReader = cmd.ExecuteReader
        ' The result of Read is not checked: an empty DatiSoftware table makes rd(0) raise an
        ' error, and control goes to Trap.
        rd.Read()
        Dim codice As String = rd(0)
        rd.Close()
        sql = "SELECT CodiceHD FROM DatiHardware"
        Dim cnd As OleDbCommand = New OleDbCommand(sql, objConnection)
        Dim rdr As OleDbDataReader = cnd.ExecuteReader
        rdr.Read()
        Dim driveC As String = rdr(0)
        rdr.Close()
        Dim cod As String
        cod = driveC
        ' Each Replace works on the result of the previous one, so a substitute that itself
        ' contains a later digit or a dash is replaced again. Example: for CodiceHD "12-3", with
        ' substitutes free of digits and dashes, cod becomes codice0B & codice0C & codice0M &
        ' codice0D.
        cod = Replace(cod, "0", codice0A)
        cod = Replace(cod, "1", codice0B)
        cod = Replace(cod, "2", codice0C)
        cod = Replace(cod, "3", codice0D)
        cod = Replace(cod, "4", codice0E)
        cod = Replace(cod, "5", codice0F)
        cod = Replace(cod, "6", codice0G)
        cod = Replace(cod, "7", codice0H)
        cod = Replace(cod, "8", codice0I)
        cod = Replace(cod, "9", codice0L)
        cod = Replace(cod, "-", codice0M)
        ' An empty stored code means no unlock code has been entered. The method closes the
        ' connection and leaves without a message and without calling controllaSECliente.
        If codice = "" Then
            codice = "000000000"
            objConnection.Close()
            Exit Sub
        End If
        ' The connection is closed before controllaSECliente runs, so that method finds it closed.
        If cod <> codice Then
            MsgBox("Codice Errato!")
            MsgBox("Per ottenere il codice di accesso," & Chr(13) & "contattare il fornitore" & Chr(13) & "al numero telefonico : " & numtel)
            If objConnection.State = ConnectionState.Open Then objConnection.Close()
            controllaSECliente()
        Else
            MsgBox("Codice Corretto." & Chr(13) & "Demo sbloccata!")
            ' OleDb placeholders are positional, so the "?" name in AddWithValue does not matter.
            ' Only the row with ID 0 is updated, and DatiSoftware's ID is a plain int with no
            ' auto-increment in CREA2, so that row must exist already.
            sql = "UPDATE DatiSoftware SET Sblocco=? , Licenza=-2 WHERE ID=0"
            Dim cogn As OleDbCommand = New OleDbCommand(sql, objConnection)
            cogn.Parameters.AddWithValue("?", codice)
            Dim dat As OleDbDataAdapter
            dat = cogn.ExecuteScalar
            ' Menu item 57 is also disabled by ControlloUtenti whenever it locks the menus.
            Principale.ToolStripMenuItem57.Enabled = False
            If objConnection.State = ConnectionState.Open Then objConnection.Close()
            controllaSECliente()
        End If
' The normal path falls through to this label. Err.Number is then 0, so nothing is shown or
' logged.
Trap:
        If Err.Number <> Nothing Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & Chr(13) & Chr(10) & "Contattare il Fornitore del Software per segnalare l'errore.", MsgBoxStyle.ApplicationModal)
            Dim filePath As String = Application.StartupPath & "\Error.log"
            ' The pieces are joined with no separators other than the literal ones, so the hour
            ' and minute are not padded. Nine hours and five minutes is written as "Ora:9:5".
            ' File.AppendAllText creates Error.log if it is missing.
            Dim readText As String() = _
            {DateTime.Now.Day.ToString(), "/", _
            DateTime.Now.Month.ToString(), "/", _
            DateTime.Now.Year.ToString(), " Ora:", _
            DateTime.Now.Hour, ":", _
            DateTime.Now.Minute, " - Error Number: ", _
            Err.Number, " Line:", _
            Err.Erl, " in Form ", Me.Name.ToString, " - Descrizione Tecnica: ", Err.Description, vbCrLf}
            File.AppendAllText(filePath, String.Concat(readText))
        Else
        End If
    End Sub
    ''' <summary>
    ''' Sets the main menus from the count of active users. With none, it asks for the administrator
    ''' and opens InsUtente. With exactly one, it records that user's name in Utente2 and logs the
    ''' start in Operazioni. With more than one, it opens SelUtente to choose the user.
    ''' </summary>
    Private Sub ControlloUtenti()
        On Error GoTo Trap
        Dim rd As OleDbDataReader
        Dim sql As String
        Dim cmd As OleDbCommand
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim val_stringa As String
        Dim nUte As Integer
        sql = "SELECT count(*) FROM Utente WHERE Attivo='SI'"
        cmd = New OleDbCommand(sql, objConnection)
        rd = cmd.ExecuteReader
        rd.Read()
        ' Active users are those whose Attivo text is exactly 'SI', matching the value column in
        ' CREA2's Utente table.
        nUte = rd(0)
        rd.Close()
        If nUte = 0 Then
            Principale.ToolStripMenuItem48.Enabled = False
            Principale.ToolStripMenuItem49.Enabled = False
            Principale.ToolStripMenuItem47.Enabled = True
            Principale.ToolStripMenuItem50.Enabled = False
            Principale.ToolStripMenuItem51.Enabled = False
            Principale.ToolStripMenuItem52.Enabled = False
            Principale.ToolStripMenuItem53.Enabled = False
            Principale.ToolStripMenuItem57.Enabled = False
            Principale.ElencoUtentiToolStripMenuItem.Enabled = False
            MsgBox("Per prima cosa inserire i dati dell'Utente Amministratore")
            InsUtente.MdiParent = Principale
            InsUtente.Show()
        Else
            ' PRIMO is reset whenever at least one active user exists.
            PRIMO = 0
        End If
        ' This test runs after the previous If. A count of 0 matches neither branch here, so only
        ' the InsUtente setup applies.
        If nUte = 1 Then
            Principale.ToolStripMenuItem47.Enabled = False
            Principale.ToolStripMenuItem48.Enabled = True
            Principale.ToolStripMenuItem51.Enabled = False
            Principale.ToolStripMenuItem52.Enabled = False
            Principale.ToolStripMenuItem52.Visible = True
            Principale.ElencoUtentiToolStripMenuItem.Enabled = False
            sql = "SELECT Nome FROM Utente WHERE Attivo='SI'"
            Dim cmdn As OleDbCommand = New OleDbCommand(sql, objConnection)
            Dim rdn As OleDbDataReader = cmdn.ExecuteReader
            rdn.Read()
            Dim nome As String = rdn(0)
            rdn.Close()
            ' Doubling single quotes keeps a name such as D'Amico inside the SQL string literal.
            nome = nome.Replace("'", "''")
            ' This is an UPDATE only. If Utente2 has no row with ID 1, nothing is stored.
            sql = "UPDATE Utente2 SET Nome = '" & nome & "' WHERE ID=1"
            cmdN = New OleDbCommand(sql, objConnection)
            cmdN.ExecuteScalar()
            sql = "SELECT count(*) FROM Utente WHERE Attivo='NO'"
            Dim cmdU As OleDbCommand = New OleDbCommand(sql, objConnection)
            Dim rdU As OleDbDataReader = cmdU.ExecuteReader
            rdU.Read()
            ' nUte is reused for the inactive count. The ElseIf below was already decided with the
            ' active count, so the branch does not change.
            nUte = rdU(0)
            rdU.Close()
            If nUte > 0 Then
                Principale.ToolStripMenuItem52.Enabled = True
            End If
            ' The user text is built as "TextBox6 (TextBox4)", for example "Rossi (Admin)", and
            ' then quote-doubled for the literal.
            val_stringa = Principale.TextBox6.Text & " (" & Principale.TextBox4.Text & ")"
            val_stringa = val_stringa.Replace("'", "''")
            ' Now.Date is turned into text in the current culture's short date format. The time is
            ' hour:minute without padding. The columns match the Operazioni layout created in
            ' CREA2.
            sql = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "','L''Utente Amministratore ha aviato il Software','" & val_stringa & "');"
            Dim cogn As OleDbCommand = New OleDbCommand(sql, objConnection)
            cogn.ExecuteScalar()
        ElseIf nUte > 1 Then
            Principale.ToolStripMenuItem47.Enabled = True
            Principale.ToolStripMenuItem48.Enabled = False
            Principale.ToolStripMenuItem49.Enabled = False
            Principale.ToolStripMenuItem50.Enabled = False
            Principale.ToolStripMenuItem51.Enabled = False
            Principale.ToolStripMenuItem52.Enabled = False
            Principale.ToolStripMenuItem53.Enabled = False
            Principale.ToolStripMenuItem57.Enabled = False
            Principale.ElencoUtentiToolStripMenuItem.Enabled = False
            SelUtente.MdiParent = Principale
            SelUtente.Show()
        End If
        ' The connection is closed before falling through to Trap on the normal path.
        If objConnection.State = ConnectionState.Open Then objConnection.Close()
Trap:
        If Err.Number <> Nothing Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & Chr(13) & Chr(10) & "Contattare il Fornitore del Software per segnalare l'errore.", MsgBoxStyle.ApplicationModal)
            Dim filePath As String = Application.StartupPath & "\Error.log"
            Dim readText As String() = _
            {DateTime.Now.Day.ToString(), "/", _
            DateTime.Now.Month.ToString(), "/", _
            DateTime.Now.Year.ToString(), " Ora:", _
            DateTime.Now.Hour, ":", _
            DateTime.Now.Minute, " - Error Number: ", _
            Err.Number, " Line:", _
            Err.Erl, " in Form ", Me.Name.ToString, " - Descrizione Tecnica: ", Err.Description, vbCrLf}
            File.AppendAllText(filePath, String.Concat(readText))
        Else
        End If
    End Sub
    Private Sub Elimina()
        ' The connection string is built from Principale's address, database, user and password
        ' boxes, with a 30-second connect timeout.
        Dim myConnectM As New MySqlConnection("Data Source=" & Principale.TextBoxiIndirizzo.Text & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;")
        If myConnectM.State = ConnectionState.Closed Then myConnectM.Open()
        ' A single DROP TABLE statement lists every table once; IF EXISTS lets it run on a server
        ' that lacks some of them. The backticks quote each name as a MySQL identifier.
        Dim str As String = "DROP TABLE IF EXISTS `StatisticheBilancio`,`StatisticheClienti`,`RicevuteFiscali`,`IntestazioneRicevutaFiscale`,`ContenutoRicevutaFiscale`,`Abbonamenti`,`ClienteRicevutaFiscale`,`ABBControlP`,`ABBControlS`,`AggiornamentiV`, `Allarme`, `Anagrafica`, `ARTIVA`, `ClienteDDT`, `ClienteFattura`, `ClienteFatturaR`, `ClienteOrdinazione`, `ClientePreventivo`, `Comuni`, `ContattiFornitori`, `ContenutoDDT`, `ContenutoFattura`, `ContenutoFatturaR`, `ContenutoOrdinazione`, `ContenutoPreventivo`, `DatiDDT`, `DatiFatture`, `DatiHardware`, `DatiMail`, `DatiOrdinazione`, `DatiPreventivi`, `DatiSoftware`, `DDT`, `DettaglioLenteDX`, `DettaglioLenteSX`, `DettaglioMontatura`, `Dipendenti`, `Fatture`, `FattureR`, `Fornitori`, `TORVALIOOpzioni`, `IntestazioneDDT`, `IntestazioneFattura`, `IntestazioneFatturaR`, `IntestazioneOrdinazione`, `IntestazionePreventivi`, `IvaFatture`, `IvaFattureR`, `IvaOrdinazioni`, `IvaPreventivi`, `IvaRicFisc`, `LentineScheda`, `LentiOcchialiDX`, `LentiOcchialiSX`, `Listini`, `ListiniV`, `Magazzino`, `Materiale`, `Merce`, `Misura`, `Montature`, `Movimenti`, `Occhiali`, `Operazioni`, `OpzioniIva`, `Ordinazioni`, `Pagamento`, `PermessoListini`, `Preventivi`, `Privacy`, `Rappresentanti`, `ReteOnLine`, `Scadenzario`, `Scheda21Punti`, `ScontiFornitori`, `SetPointFidelity`, `SMTP`, `StatCli`, `TABAGG`, `TabCodaCaricoCodBar`, `TabCodaStampaCodBar`, `Table01`, `Table02`, `Table03`, `Table03RF`, `Table04`, `Table05`, `Table06`, `Table07`, `Table08`, `Table09`, `Table10`, `Table11`, `Table12`, `Table13`, `Table14`, `Table15`, `Table16`, `Table17`, `Table18`, `Table19`, `Table20`, `TABNumeroV`, `TabPrivacy`, `TessereFidelity`, `Utente`, `Utente2`, `Visite`;"
        Dim cmd1 As MySqlCommand = New MySqlCommand(str, myConnectM)
        ' There is no error trap here, so a failed connection or drop raises an exception to the
        ' caller.
        cmd1.ExecuteScalar()
        If myConnectM.State = ConnectionState.Open Then myConnectM.Close()
    End Sub

    ''' <summary>
    ''' Creates on the server every table that Elimina drops and that no i2Tab routine creates: those
    ''' the code reads with their columns, the others with an ID only, for Adegua2 to complete.
    ''' </summary>
    Private Sub CREA2()
        Dim myConnectM As New MySqlConnection("Data Source=" & Principale.TextBoxiIndirizzo.Text & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;")
        If myConnectM.State = ConnectionState.Closed Then myConnectM.Open()
        ' All statements are joined into one string separated by semicolons and sent as a single
        ' command. Plain CREATE TABLE fails on any table that already exists, so Elimina must run
        ' first.
        Dim str As String = "create table AggiornamentiV (ID int primary key, Numero int);"
        str += "create table DatiHardware (ID int primary key, CodiceHD VARCHAR(255));"
        ' DatiHardware, DatiSoftware, AggiornamentiV and Utente2 have a plain int ID with no
        ' auto-increment, so their rows need explicit IDs. sblocco updates DatiSoftware ID 0, and
        ' ControlloUtenti updates Utente2 ID 1.
        str += "create table DatiSoftware (ID int primary key, DataInstall VARCHAR(255), CodiceHD VARCHAR(255), Sblocco VARCHAR(255), Licenza int);"
        str += "create table Materiale (ID INTEGER NOT NULL AUTO_INCREMENT primary key, Merce VARCHAR(255));"
        str += "create table Operazioni (ID INTEGER NOT NULL AUTO_INCREMENT primary key, Data VARCHAR(255), Ora VARCHAR(255), Testo TEXT, Utente VARCHAR(255));"
        str += "create table Table19 (ID INTEGER NOT NULL AUTO_INCREMENT primary key, CODICE VARCHAR(255), CampoA1 VARCHAR(255), CampoA2 VARCHAR(255),"
        str += " CampoA3 VARCHAR(255), CampoA4 VARCHAR(255), CampoA5 VARCHAR(255), CampoA6 VARCHAR(255));"
        str += "create table Utente (ID INTEGER NOT NULL AUTO_INCREMENT primary key, Nome VARCHAR(255), CF VARCHAR(255), Password VARCHAR(255), Ruolo VARCHAR(255), Attivo VARCHAR(255));"
        str += "create table Utente2 (ID int primary key, Nome VARCHAR(255));"
        ' Each name here becomes a table holding only an auto-increment ID.
        Dim tabelle As String() = { _
             "StatisticheBilancio", "StatisticheClienti", "Abbonamenti", "ABBControlP", "ABBControlS", _
             "Anagrafica", "ARTIVA", "ClienteDDT", "ClienteFattura", "ClienteOrdinazione", _
             "ClientePreventivo", "Comuni", "ContattiFornitori", "ContenutoDDT", "ContenutoFattura", _
             "ContenutoOrdinazione", "ContenutoPreventivo", "DatiDDT", "DatiFatture", "DatiMail", _
             "DatiOrdinazione", "DatiPreventivi", "DDT", "DettaglioLenteDX", "DettaglioLenteSX", _
             "DettaglioMontatura", "Dipendenti", "Fatture", "Fornitori", "IntestazioneDDT", _
             "IntestazioneFattura", "IntestazioneOrdinazione", "IntestazionePreventivi", "IvaFatture", _
             "IvaFattureR", "IvaOrdinazioni", "IvaPreventivi", "IvaRicFisc", "LentineScheda", _
             "LentiOcchialiDX", "LentiOcchialiSX", "Listini", "ListiniV", "Magazzino", "Merce", "Misura", _
             "Montature", "Movimenti", "Occhiali", "OpzioniIva", "Ordinazioni", "Pagamento", _
             "PermessoListini", "Preventivi", "Privacy", "Rappresentanti", "Scadenzario", "ScontiFornitori", _
             "SetPointFidelity", "SMTP", "StatCli", "Table01", "Table02", "Table03", "Table04", "Table05", _
             "Table06", "Table07", "Table08", "Table09", "Table10", "Table11", "Table12", "Table13", _
             "Table14", "Table15", "Table16", "Table17", "Table18", "Table20", "Visite"}
        For Each tabella As String In tabelle
            ' For example, "Comuni" adds create table `Comuni` (ID INTEGER NOT NULL AUTO_INCREMENT
            ' primary key); to the batch.
            str += "create table `" & tabella & "` (ID INTEGER NOT NULL AUTO_INCREMENT primary key);"
        Next
        Dim cmd1 As MySqlCommand = New MySqlCommand(str, myConnectM)
        ' This method has no error trap. If any statement in the batch fails, the exception
        ' reaches the caller.
        cmd1.ExecuteNonQuery()
        If myConnectM.State = ConnectionState.Open Then myConnectM.Close()
    End Sub

    ''' <summary>
    ''' Brings the server tables to the current layout: each routine creates or alters its tables,
    ''' and the ones that create a table run before those that alter it.
    ''' </summary>
    Private Sub Adegua2()
        ' The calls are made in sequence with no error handling here, so an exception that escapes
        ' one routine skips every later one.
        i2TabCodaStampaCodBar()
        i2TabMaterialeDistinct()
        i2TabTab03RF()
        i2TabTab03RF2()
        i2TORVALIOOpzioni()
        i2Tab19Client()
        i2TabPrivacy()
        i2TabNumeroV()
        i2TabAllarme()
        i2TabAGG()
        i2TabReteOnLine()
        i2TabFattureR()
        i2TabFattureR2()
        i2TabFattureR3()
        i2TabRicFisc()
        i2TabOrdinazioni()
        i2TabFornitori()
        i2TabVisiteTI()
        i2TabVisite()
        i2TabScadenzario()
        i2TabFatture()
        i2TabFattPrez3()
        i2TabLentineScheda()
        i2Tab21Punti()
        i2TabFidelity()
    End Sub

End Class
