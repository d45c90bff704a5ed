' Makes sure service tables and columns exist in the MySQL database whose address, name, user and
' password are read from text boxes on Principale. Each method opens its own connection and runs a
' probe SELECT on the table or column it needs. Any exception from that probe is taken as the sign
' that the object is missing, and the catch block then creates the table, adds the column, or
' first reshapes existing data. The values read by the probes are never used; only whether the
' query throws matters. The methods share no fields, though i2TabTab03RF and i2TabTab03RF2 both
' act on Table03RF. An exception raised inside a catch block goes to the caller and may leave the
' connection open.
Imports MySql.Data.MySqlClient

Partial Public Class ImportDB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ensures the two barcode queue tables exist, using TabCodaStampaCodBar as the probe;
    ''' TabCodaCaricoCodBar is only looked at when that probe fails.
    ''' </summary>
    Private Sub i2TabCodaStampaCodBar()
        Dim ConnessioneMySql As MySqlConnection
        Dim query As String
        Dim SQLCommand As MySqlCommand
        Dim reader As MySqlDataReader
        Dim Riga As Object
        Dim SQLCmd As MySqlCommand
        Dim SQLCmd1 As MySqlCommand

        ' Each call builds a new connection from the current text box contents, so edits made on
        ' Principale take effect at the next call; Open waits at most 30 seconds.
        ConnessioneMySql = New MySqlConnection("Data Source=" & Principale.TextBoxiIndirizzo.Text & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;")
        Try
            If ConnessioneMySql.State = ConnectionState.Closed Then ConnessioneMySql.Open()
            query = "SELECT count(*) FROM TabCodaStampaCodBar"
            SQLCommand = New MySqlCommand(query, ConnessioneMySql)
            ' ExecuteReader throws here when TabCodaStampaCodBar does not exist, which sends
            ' control to the catch; Riga is not read afterwards.
            reader = SQLCommand.ExecuteReader()
            reader.Read()
            Riga = reader.Item(0)
            reader.Close()
            If ConnessioneMySql.State = ConnectionState.Open Then ConnessioneMySql.Close()
        Catch ex As Exception
            ' The probe may have failed before or after Open, so the connection is reopened only
            ' when closed; if the server is unreachable, this Open throws again and the exception
            ' leaves the method.
            If ConnessioneMySql.State = ConnectionState.Closed Then ConnessioneMySql.Open()
            ' TabCodaCaricoCodBar may already exist: then it is kept, and TabCodaStampaCodBar is
            ' still created.
            query = "create table IF NOT EXISTS TabCodaCaricoCodBar (ID INTEGER NOT NULL AUTO_INCREMENT primary key, CODBAR VARCHAR(255), Modello VARCHAR(255), Colore VARCHAR(255), Prezzo double(19,2), Linea VARCHAR(255))"
            SQLCmd = New MySqlCommand(query, ConnessioneMySql)
            SQLCmd.ExecuteScalar()

            ' This statement has no IF NOT EXISTS, so it throws if the probe failed for another
            ' reason while the table exists. Pagina, Riga and Colonna are the only columns this
            ' table has beyond TabCodaCaricoCodBar.
            query = "create table TabCodaStampaCodBar (ID INTEGER NOT NULL AUTO_INCREMENT primary key, CODBAR VARCHAR(255), Modello VARCHAR(255), Colore VARCHAR(255), Prezzo double(19,2), Linea VARCHAR(255),Pagina int, Riga int, Colonna int)"
            SQLCmd1 = New MySqlCommand(query, ConnessioneMySql)
            SQLCmd1.ExecuteScalar()

            If ConnessioneMySql.State = ConnectionState.Open Then ConnessioneMySql.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Removes duplicate Merce values from Materiale, keeping the row with the highest ID for each,
    ''' then adds the MerceDistinct column as a marker; because the marker is added last, a later
    ''' call whose probe succeeds skips the cleanup.
    ''' </summary>
    Private Sub i2TabMaterialeDistinct()
        Dim ConnessioneMySql As MySqlConnection
        Dim query As String
        Dim SQLCommand As MySqlCommand
        Dim reader As MySqlDataReader
        Dim Riga As Object
        Dim SQLCommand1 As MySqlCommand
        Dim reader1 As MySqlDataReader
        Dim SQLCommand2 As MySqlCommand
        Dim reader2 As MySqlDataReader
        Dim SQLCmd As MySqlCommand
        Dim Riga1 As Object
        Dim SQLCommand3 As MySqlCommand
        Dim j As Integer

        ConnessioneMySql = New MySqlConnection("Data Source=" & Principale.TextBoxiIndirizzo.Text & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;")
        Try
            If ConnessioneMySql.State = ConnectionState.Closed Then ConnessioneMySql.Open()
            ' count(MerceDistinct) fails when the column is missing, which means the cleanup has
            ' not run yet on this database.
            query = "SELECT count(MerceDistinct) FROM Materiale"
            SQLCommand = New MySqlCommand(query, ConnessioneMySql)
            reader = SQLCommand.ExecuteReader()
            reader.Read()
            Riga = reader.Item(0)
            reader.Close()
            If ConnessioneMySql.State = ConnectionState.Open Then ConnessioneMySql.Close()
        Catch ex As Exception
            ' The connection is not reopened here: when only the column lookup failed, the probe's
            ' Open had succeeded and the connection is still open; if Open itself failed, this
            ' ExecuteReader throws out of the method.
            query = "SELECT count(Merce) FROM Materiale"
            SQLCommand1 = New MySqlCommand(query, ConnessioneMySql)
            reader1 = SQLCommand1.ExecuteReader()
            reader1.Read()
            Riga1 = reader1.Item(0)
            reader1.Close()
            ' Riga1 counts non-null Merce values; when it is 0 the cleanup is skipped and only the
            ' column is added.
            If Riga1 > 0 Then

                ' DISTINCT covers the Merce and ID pair, so rows with different IDs all come back.
                ' Example: rows with ID 1 and Merce A, ID 2 with B, and ID 3 with A arrive as
                ' (A,3), (B,2), (A,1), and Riga1 is 3.
                query = "SELECT Distinct(Merce),ID FROM Materiale ORDER BY ID DESC"
                SQLCommand2 = New MySqlCommand(query, ConnessioneMySql)
                reader2 = SQLCommand2.ExecuteReader()
                ' The rows are read first, so that the deletes run with no reader open on the
                ' connection.
                Dim righe As New DataTable
                righe.Load(reader2)
                ' Tracing that example: j=0 deletes the A rows with ID below 3, removing ID 1; j=1
                ' finds no B row below 2; j=2 reaches (A,1), which is still in the snapshot though
                ' gone from the table, and its delete matches nothing.
                For j = 0 To (Riga1 - 1) Step 1


                    ' Deletes the older rows with the same Merce as the current one, keyed by its
                    ' ID: rows come newest first, so the newest row of each Merce stays.
                    query = "DELETE FROM Materiale WHERE Merce=@Merce AND ID<@ID"
                    SQLCommand3 = New MySqlCommand(query, ConnessioneMySql)
                    ' Values go in as parameters, so quotes inside Merce need no escaping.
                    SQLCommand3.Parameters.AddWithValue("@Merce", righe.Rows(j).Item(0).ToString)
                    SQLCommand3.Parameters.AddWithValue("@ID", righe.Rows(j).Item(1).ToString)
                    SQLCommand3.ExecuteScalar()



                Next
                reader2.Close()

            End If

            ' The close-then-open pair leaves the connection open for the ALTER, whatever state
            ' the branch above left it in.
            If ConnessioneMySql.State = ConnectionState.Open Then ConnessioneMySql.Close()
            If ConnessioneMySql.State = ConnectionState.Closed Then ConnessioneMySql.Open()

            ' Adding the column is what makes the probe succeed on later calls; this method stores
            ' no value in it.
            query = "alter table Materiale add column MerceDistinct int"

            SQLCmd = New MySqlCommand(query, ConnessioneMySql)
            SQLCmd.ExecuteScalar()

            If ConnessioneMySql.State = ConnectionState.Open Then ConnessioneMySql.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Adds the Mod1 layout to Table03RF only when that column is missing and the table holds no
    ''' rows. An empty table is dropped and recreated. A table with rows is left unchanged, so the
    ''' probe fails again on every later call.
    ''' </summary>
    Private Sub i2TabTab03RF2()
        Dim ConnessioneMySql As MySqlConnection
        Dim query As String
        Dim SQLCommand As MySqlCommand
        Dim reader As MySqlDataReader
        Dim Riga As Object
        Dim SQLCommand1 As MySqlCommand
        Dim reader1 As MySqlDataReader
        Dim Riga1 As Object
        Dim SQLCmd As MySqlCommand
        Dim SQLCmd1 As MySqlCommand

        ConnessioneMySql = New MySqlConnection("Data Source=" & Principale.TextBoxiIndirizzo.Text & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;")
        Try
            If ConnessioneMySql.State = ConnectionState.Closed Then ConnessioneMySql.Open()
            ' Probing Mod1 rather than counting rows tells the layout with Mod1 apart from the one
            ' without it.
            query = "SELECT count(Mod1) FROM Table03RF"
            SQLCommand = New MySqlCommand(query, ConnessioneMySql)
            reader = SQLCommand.ExecuteReader()
            reader.Read()
            Riga = reader.Item(0)
            reader.Close()

            If ConnessioneMySql.State = ConnectionState.Open Then ConnessioneMySql.Close()
        Catch ex As Exception
            If ConnessioneMySql.State = ConnectionState.Closed Then ConnessioneMySql.Open()
            ' If Table03RF itself is missing, this count throws inside the catch and the exception
            ' leaves the method; i2TabTab03RF creates the table in that case.
            query = "SELECT count(*) FROM Table03RF"
            SQLCommand1 = New MySqlCommand(query, ConnessioneMySql)
            reader1 = SQLCommand1.ExecuteReader()
            reader1.Read()
            Riga1 = reader1.Item(0)
            reader1.Close()
            ' Riga1 is an Object compared through late binding. Example: with 0 rows the table is
            ' dropped and rebuilt; with 5 rows nothing happens.
            If Riga1 = 0 Then
                query = "DROP TABLE Table03RF"
                SQLCmd = New MySqlCommand(query, ConnessioneMySql)
                SQLCmd.ExecuteScalar()

                ' Same layout as in i2TabTab03RF, so after either method has run, the Mod1 probe
                ' succeeds.
                query = "create table Table03RF (ID INTEGER NOT NULL AUTO_INCREMENT primary key, CODICE VARCHAR(255), CampoA1 VARCHAR(255), Note1 VARCHAR(255),Mod1 int)"
                SQLCmd1 = New MySqlCommand(query, ConnessioneMySql)
                SQLCmd1.ExecuteScalar()

            End If

            If ConnessioneMySql.State = ConnectionState.Open Then ConnessioneMySql.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Creates TORVALIOOpzioni when the probe fails. Each row holds three text states, two integer
    ''' and two four-decimal values, three dates and free TEXT notes, with an auto-increment ID.
    ''' </summary>
    Private Sub i2TORVALIOOpzioni()
        Dim ConnessioneMySql As MySqlConnection
        Dim query As String
        Dim SQLCommand As MySqlCommand
        Dim reader As MySqlDataReader
        Dim Riga As Object
        Dim SQLCmd As MySqlCommand

        ConnessioneMySql = New MySqlConnection("Data Source=" & Principale.TextBoxiIndirizzo.Text & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;")
        Try
            If ConnessioneMySql.State = ConnectionState.Closed Then ConnessioneMySql.Open()
            query = "SELECT count(*) FROM TORVALIOOpzioni"
            SQLCommand = New MySqlCommand(query, ConnessioneMySql)
            reader = SQLCommand.ExecuteReader()
            reader.Read()
            Riga = reader.Item(0)
            reader.Close()

            If ConnessioneMySql.State = ConnectionState.Open Then ConnessioneMySql.Close()
        Catch ex As Exception
            If ConnessioneMySql.State = ConnectionState.Closed Then ConnessioneMySql.Open()

            query = "create table TORVALIOOpzioni (ID INTEGER NOT NULL AUTO_INCREMENT primary key, Descrizione VARCHAR(255), Stato1 VARCHAR(255), Stato2 VARCHAR(255), Stato3 VARCHAR(255), Valore1 int, Valore2 int, Valore3 double(19,4), Valore4 double(19,4), Data1 Date , Data2 Date , Data3 Date , Note1 TEXT)"
            SQLCmd = New MySqlCommand(query, ConnessioneMySql)
            SQLCmd.ExecuteScalar()

            If ConnessioneMySql.State = ConnectionState.Open Then ConnessioneMySql.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Adds a Clan TEXT column to Table19 when count(Clan) fails; if Table19 itself is missing, the
    ''' ALTER throws out of the method.
    ''' </summary>
    Private Sub i2Tab19Client()
        Dim ConnessioneMySql As MySqlConnection
        Dim query As String
        Dim SQLCommand As MySqlCommand
        Dim reader As MySqlDataReader
        Dim Riga As Object
        Dim SQLCmd As MySqlCommand

        ConnessioneMySql = New MySqlConnection("Data Source=" & Principale.TextBoxiIndirizzo.Text & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;")
        Try
            If ConnessioneMySql.State = ConnectionState.Closed Then ConnessioneMySql.Open()
            query = "SELECT count(Clan) FROM Table19"
            SQLCommand = New MySqlCommand(query, ConnessioneMySql)
            reader = SQLCommand.ExecuteReader()
            reader.Read()
            Riga = reader.Item(0)
            reader.Close()

            If ConnessioneMySql.State = ConnectionState.Open Then ConnessioneMySql.Close()
        Catch ex As Exception
            If ConnessioneMySql.State = ConnectionState.Closed Then ConnessioneMySql.Open()

            query = "alter table Table19 add column Clan TEXT"
            SQLCmd = New MySqlCommand(query, ConnessioneMySql)
            SQLCmd.ExecuteScalar()

            If ConnessioneMySql.State = ConnectionState.Open Then ConnessioneMySql.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Creates Table03RF when count(*) fails, already with Mod1, so i2TabTab03RF2 finds nothing to
    ''' change afterwards.
    ''' </summary>
    Private Sub i2TabTab03RF()
        Dim ConnessioneMySql As MySqlConnection
        Dim query As String
        Dim SQLCommand As MySqlCommand
        Dim reader As MySqlDataReader
        Dim Riga As Object
        Dim SQLCmd As MySqlCommand

        ConnessioneMySql = New MySqlConnection("Data Source=" & Principale.TextBoxiIndirizzo.Text & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;")
        Try
            If ConnessioneMySql.State = ConnectionState.Closed Then ConnessioneMySql.Open()
            query = "SELECT count(*) FROM Table03RF"
            SQLCommand = New MySqlCommand(query, ConnessioneMySql)
            reader = SQLCommand.ExecuteReader()
            reader.Read()
            Riga = reader.Item(0)
            reader.Close()

            If ConnessioneMySql.State = ConnectionState.Open Then ConnessioneMySql.Close()
        Catch ex As Exception
            If ConnessioneMySql.State = ConnectionState.Closed Then ConnessioneMySql.Open()

            query = "create table Table03RF (ID INTEGER NOT NULL AUTO_INCREMENT primary key, CODICE VARCHAR(255), CampoA1 VARCHAR(255), Note1 VARCHAR(255),Mod1 int)"
            SQLCmd = New MySqlCommand(query, ConnessioneMySql)
            SQLCmd.ExecuteScalar()

            If ConnessioneMySql.State = ConnectionState.Open Then ConnessioneMySql.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Creates TabPrivacy when the probe on it fails; its rows are keyed by an ID with no
    ''' auto-increment.
    ''' </summary>
    Private Sub i2TabPrivacy()
        Dim ConnessioneMySql As MySqlConnection
        Dim query As String
        Dim SQLCommand As MySqlCommand
        Dim reader As MySqlDataReader
        Dim Riga As Object
        Dim SQLCommand1 As MySqlCommand
        Dim reader1 As MySqlDataReader
        Dim Riga1 As Object
        Dim SQLCmd As MySqlCommand
        Dim reader2 As MySqlDataReader
        Dim SQLCommand2 As MySqlCommand
        Dim i As Integer
        Dim DPS As String
        Dim ID As Integer
        Dim CarCr As String
        Dim CarNr As Object
        Dim CarCrN As String
        Dim j As Integer
        Dim k As Integer

        ConnessioneMySql = New MySqlConnection("Data Source=" & Principale.TextBoxiIndirizzo.Text & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;")
        Try
            If ConnessioneMySql.State = ConnectionState.Closed Then ConnessioneMySql.Open()
            query = "SELECT count(*) FROM TabPrivacy"
            SQLCommand = New MySqlCommand(query, ConnessioneMySql)
            reader = SQLCommand.ExecuteReader()
            reader.Read()
            Riga = reader.Item(0)
            reader.Close()

            If ConnessioneMySql.State = ConnectionState.Open Then ConnessioneMySql.Close()
        Catch ex As Exception

            ' Reopened only if closed, for the same reason as in the other methods: the probe may
            ' have failed before or after Open.
            If ConnessioneMySql.State = ConnectionState.Closed Then ConnessioneMySql.Open()


            query = "SELECT count(*) FROM Utente"
            SQLCommand1 = New MySqlCommand(query, ConnessioneMySql)
            reader1 = SQLCommand1.ExecuteReader()
            reader1.Read()
            Riga1 = reader1.Item(0)
            reader1.Close()
            If Riga1 > 0 Then


                query = "SELECT ID,password FROM Utente"
                SQLCommand2 = New MySqlCommand(query, ConnessioneMySql)
                reader2 = SQLCommand2.ExecuteReader()
                For i = 0 To Riga1 - 1 Step 1
                    reader2.Read()
                    ID = reader2.Item(0)
                    CarCr = reader2.Item(1).ToString
                    DPS = ""
                    For j = 0 To (CarCr.Length - 1) Step 1
                        CarNr = Asc(CarCr.Substring(j, 1)).ToString
                        CarCrN = ""
                        k = 4
                        If CarNr + k > 255 Then
                            CarNr = CarNr - 255
                        End If
                        CarCrN = Chr(CarNr + k).ToString
                        DPS = DPS & CarCrN

                    Next


                Next

                reader2.Close()
            End If


            ' ID has no AUTO_INCREMENT, so every insert must supply it, and a repeated ID is
            ' rejected by the primary key.
            query = "create table TabPrivacy (ID int primary key, DPS text)"
            SQLCmd = New MySqlCommand(query, ConnessioneMySql)
            SQLCmd.ExecuteScalar()

            If ConnessioneMySql.State = ConnectionState.Open Then ConnessioneMySql.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Creates TABNumeroV when the probe fails; it pairs a caller-supplied ID with one integer
    ''' NumeroV.
    ''' </summary>
    Private Sub i2TabNumeroV()
        Dim ConnessioneMySql As MySqlConnection
        Dim query As String
        Dim SQLCommand As MySqlCommand
        Dim reader As MySqlDataReader
        Dim Riga As Object
        Dim SQLCmd As MySqlCommand

        ConnessioneMySql = New MySqlConnection("Data Source=" & Principale.TextBoxiIndirizzo.Text & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;")
        Try
            If ConnessioneMySql.State = ConnectionState.Closed Then ConnessioneMySql.Open()
            query = "SELECT count(*) FROM TABNumeroV"
            SQLCommand = New MySqlCommand(query, ConnessioneMySql)
            reader = SQLCommand.ExecuteReader()
            reader.Read()
            Riga = reader.Item(0)
            reader.Close()

            If ConnessioneMySql.State = ConnectionState.Open Then ConnessioneMySql.Close()
        Catch ex As Exception
            If ConnessioneMySql.State = ConnectionState.Closed Then ConnessioneMySql.Open()
            ' The primary key allows one NumeroV per ID; there is no auto-increment.
            query = "create table TABNumeroV (ID int primary key, NumeroV int)"
            SQLCmd = New MySqlCommand(query, ConnessioneMySql)
            SQLCmd.ExecuteScalar()

            If ConnessioneMySql.State = ConnectionState.Open Then ConnessioneMySql.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Creates the Allarme table when the probe on it fails; the table has no auto-increment on ID.
    ''' </summary>
    Private Sub i2TabAllarme()
        Dim ConnessioneMySql As MySqlConnection
        Dim query As String
        Dim SQLCommand As MySqlCommand
        Dim reader As MySqlDataReader
        Dim Riga As Object
        Dim SQLCmd As MySqlCommand
        Dim ig, im, ia As String

        Dim pg As String

        ConnessioneMySql = New MySqlConnection("Data Source=" & Principale.TextBoxiIndirizzo.Text & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;")
        Try
            If ConnessioneMySql.State = ConnectionState.Closed Then ConnessioneMySql.Open()
            query = "SELECT count(*) FROM Allarme"
            SQLCommand = New MySqlCommand(query, ConnessioneMySql)
            reader = SQLCommand.ExecuteReader()
            reader.Read()
            Riga = reader.Item(0)
            reader.Close()
            If ConnessioneMySql.State = ConnectionState.Open Then ConnessioneMySql.Close()
        Catch ex As Exception
            If ConnessioneMySql.State = ConnectionState.Closed Then ConnessioneMySql.Open()
            ' Ora1, Min1 and OK default to 0, so an insert that gives only ID, Data1 and
            ' Descrizione still gets defined hour, minute and flag values.
            query = "create table Allarme (ID int primary key,Data1 Date ,Ora1 int default 0,Min1 int default 0,Descrizione TEXT, OK int default 0)"
            SQLCmd = New MySqlCommand(query, ConnessioneMySql)
            SQLCmd.ExecuteScalar()


            ig = System.DateTime.Today.Day
            If Int(ig) < 10 Then
                ig = ("0" & ig)
            End If
            im = System.DateTime.Today.Month
            If Int(im) < 10 Then
                im = ("0" & im)
            End If
            ia = System.DateTime.Today.Year

            pg = ig & "/" & im & "/" & ia

            If ConnessioneMySql.State = ConnectionState.Open Then ConnessioneMySql.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Creates TABAGG when the probe fails; IDs are supplied by the caller.
    ''' </summary>
    Private Sub i2TabAGG()
        Dim ConnessioneMySql As MySqlConnection
        Dim query As String
        Dim SQLCommand As MySqlCommand
        Dim reader As MySqlDataReader
        Dim Riga As Object
        Dim SQLCmd As MySqlCommand

        ConnessioneMySql = New MySqlConnection("Data Source=" & Principale.TextBoxiIndirizzo.Text & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;")
        Try
            If ConnessioneMySql.State = ConnectionState.Closed Then ConnessioneMySql.Open()
            query = "SELECT count(*) FROM TABAGG"
            SQLCommand = New MySqlCommand(query, ConnessioneMySql)
            reader = SQLCommand.ExecuteReader()
            reader.Read()
            Riga = reader.Item(0)
            reader.Close()
            If ConnessioneMySql.State = ConnectionState.Open Then ConnessioneMySql.Close()
        Catch ex As Exception
            If ConnessioneMySql.State = ConnectionState.Closed Then ConnessioneMySql.Open()
            ' URL is TEXT, so it is not held to the 255-character limit that applies to Nome.
            query = "create table TABAGG (ID int primary key ,URL TEXT, Nome VARCHAR(255))"
            SQLCmd = New MySqlCommand(query, ConnessioneMySql)
            SQLCmd.ExecuteScalar()

            If ConnessioneMySql.State = ConnectionState.Open Then ConnessioneMySql.Close()
        End Try
    End Sub
End Class
