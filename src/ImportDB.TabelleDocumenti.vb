' Brings an existing MySQL database up to the table and column layout the program expects, one
' table or column group per method. Each method builds its own connection from the server,
' database, user and password typed into the text boxes of Principale. It then runs a SELECT count
' that MySQL rejects when the table or column is absent, and on any exception it runs the matching
' CREATE TABLE or ALTER TABLE ADD COLUMN on that same connection. The ALTER-based methods need
' their target table to exist already; i2TabFattureR2 and i2TabFattureR3 add columns that the
' FattureR table built by i2TabFattureR does not have.
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient

Partial Public Class ImportDB
    Inherits System.Windows.Forms.Form

#Region "Codice Importazione Tabelle"

    ''' <summary>
    ''' Makes sure the ReteOnLine table exists, creating it with five columns when the probe query
    ''' fails.
    ''' </summary>
    Private Sub i2TabReteOnLine()
        Dim sSql As String
        Dim mConnection As MySqlConnection

        ' The connection string is rebuilt from the four text boxes of Principale on every call,
        ' so edits made there take effect on the next check without any cached state. Connect
        ' Timeout=30 limits each Open to thirty seconds before it throws.
        Dim mConnectionString As String = "Data Source=" & Principale.TextBoxiIndirizzo.Text _
          & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text _
          & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;"

        mConnection = New MySqlConnection(mConnectionString)

        'Verifico se la tabella x esiste altrimenti va in Catch e la crea
        Try
            'Provo ad aprire la Tabella

            If mConnection.State = ConnectionState.Closed Then mConnection.Open()

            ' count(*) succeeds on an empty table and returns 0, so only a missing table (or a
            ' failed connection) raises the error that leads to creation.
            sSql = "SELECT count(*) FROM ReteOnLine"

            ' The reader must be closed before any other command runs on this connection, because
            ' the MySQL provider allows one open reader per connection.
            Dim lcmd As New MySqlCommand(sSql, mConnection)
            Dim lrd As MySqlDataReader
            lrd = lcmd.ExecuteReader
            lrd.Read()
            ' The count is never inspected; getting here without an exception is the whole test.
            Dim y = lrd.Item(0)
            lrd.Close()
            If mConnection.State = ConnectionState.Open Then mConnection.Close()

        Catch erra As Exception
            'Io Catturo l'errore critico e creo le tabella

            Debug.Print(erra.ToString)

            ' If the exception came from the query, the connection is still open and is reused. If
            ' it came from Open itself, this retries the open, and a second failure escapes the
            ' method because nothing in the Catch handles it.
            If mConnection.State = ConnectionState.Closed Then mConnection.Open()
            'Provo a creare la Tabella
            sSql = "create table ReteOnLine (ID int primary key ,CODICE int ,Nome VARCHAR(255), PasswordX VARCHAR(255), NomeLocale VARCHAR(255))"
            ' ID is a plain int primary key without AUTO_INCREMENT, so every insert into
            ' ReteOnLine must supply its own unique ID. ExecuteScalar is used only to run the
            ' statement; DDL returns no value.
            Dim lcmd As New MySqlCommand(sSql, mConnection)
            lcmd.ExecuteScalar()
            If mConnection.State = ConnectionState.Open Then mConnection.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Adds the NumeroRBis column to FattureR when the probe on that column fails.
    ''' </summary>
    Private Sub i2TabFattureR3()
        Dim sSql As String
        Dim mConnection As MySqlConnection

        Dim mConnectionString As String = "Data Source=" & Principale.TextBoxiIndirizzo.Text _
          & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text _
          & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;"

        mConnection = New MySqlConnection(mConnectionString)

        'Verifico se la tabella x esiste altrimenti va in Catch e la crea
        Try
            'Provo ad aprire la Tabella

            If mConnection.State = ConnectionState.Closed Then mConnection.Open()

            ' Naming the column inside count makes MySQL report an unknown column when NumeroRBis
            ' is absent, so the same probe checks for a column instead of a table.
            sSql = "SELECT count(NumeroRBis) FROM FattureR"

            Dim lcmd As New MySqlCommand(sSql, mConnection)
            Dim lrd As MySqlDataReader
            lrd = lcmd.ExecuteReader
            lrd.Read()
            Dim y = lrd.Item(0)
            lrd.Close()
            If mConnection.State = ConnectionState.Open Then mConnection.Close()

        Catch erra As Exception
            'Io Catturo l'errore critico e creo le tabella

            Debug.Print(erra.ToString)

            If mConnection.State = ConnectionState.Closed Then mConnection.Open()
            'Provo a creare la Tabella
            sSql = "alter table FattureR add column NumeroRBis VARCHAR(255)"
            ' The column has no default, so rows already in FattureR get NULL here. A later
            ' count(NumeroRBis) on those rows returns 0 but still succeeds, so the column is not
            ' added twice.
            Dim lcmd As New MySqlCommand(sSql, mConnection)
            lcmd.ExecuteScalar()
            If mConnection.State = ConnectionState.Open Then mConnection.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Adds the NumeroR column to FattureR when the probe on it fails. FattureR itself must exist,
    ''' or the ALTER also fails and the exception leaves the method.
    ''' </summary>
    Private Sub i2TabFattureR2()
        Dim sSql As String
        Dim mConnection As MySqlConnection

        Dim mConnectionString As String = "Data Source=" & Principale.TextBoxiIndirizzo.Text _
          & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text _
          & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;"

        mConnection = New MySqlConnection(mConnectionString)

        'Verifico se la tabella x esiste altrimenti va in Catch e la crea
        Try
            'Provo ad aprire la Tabella

            If mConnection.State = ConnectionState.Closed Then mConnection.Open()

            sSql = "SELECT count(NumeroR) FROM FattureR"

            Dim lcmd As New MySqlCommand(sSql, mConnection)
            Dim lrd As MySqlDataReader
            lrd = lcmd.ExecuteReader
            lrd.Read()
            Dim y = lrd.Item(0)
            lrd.Close()
            If mConnection.State = ConnectionState.Open Then mConnection.Close()

        Catch erra As Exception
            'Io Catturo l'errore critico e creo le tabella

            Debug.Print(erra.ToString)

            If mConnection.State = ConnectionState.Closed Then mConnection.Open()
            'Provo a creare la Tabella
            sSql = "alter table FattureR add column NumeroR int default 0"
            ' DEFAULT 0 fills NumeroR with 0 on every existing row at the moment the column is
            ' added. For example, three invoices present before the upgrade all read NumeroR = 0
            ' afterwards.
            Dim lcmd As New MySqlCommand(sSql, mConnection)
            lcmd.ExecuteScalar()
            If mConnection.State = ConnectionState.Open Then mConnection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Creates the four receipt tables together, but only when the probe on RicevuteFiscali fails.
    ''' The other three tables are never probed on their own.
    ''' </summary>
    Private Sub i2TabRicFisc()
        Dim sSql As String
        Dim mConnection As MySqlConnection

        Dim mConnectionString As String = "Data Source=" & Principale.TextBoxiIndirizzo.Text _
          & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text _
          & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;"

        mConnection = New MySqlConnection(mConnectionString)

        'Verifico se la tabella x esiste altrimenti va in Catch e la crea
        Try
            'Provo ad aprire la Tabella

            If mConnection.State = ConnectionState.Closed Then mConnection.Open()

            ' Only RicevuteFiscali is tested, so the presence of the three related tables is
            ' inferred from this one.
            sSql = "SELECT count(*) FROM RicevuteFiscali"

            Dim lcmd As New MySqlCommand(sSql, mConnection)
            Dim lrd As MySqlDataReader
            lrd = lcmd.ExecuteReader
            lrd.Read()
            Dim y = lrd.Item(0)
            lrd.Close()
            If mConnection.State = ConnectionState.Open Then mConnection.Close()

        Catch erra As Exception
            'Io Catturo l'errore critico e creo le tabella

            Debug.Print(erra.ToString)

            If mConnection.State = ConnectionState.Closed Then mConnection.Open()
            'Provo a creare la Tabella

            sSql = "create table RicevuteFiscali (ID INTEGER NOT NULL AUTO_INCREMENT primary key ,Numero int, Giorno int,"
            ' The receipt header columns match FattureR column for column: number, day, month and
            ' year as separate ints, plus payment and numbering text.
            sSql += " Mese int, Anno int, Pagamento VARCHAR(255), ST int, SIN int,"
            sSql += " SIM int, ARTIVA VARCHAR(50), Numerazione VARCHAR(50))"

            ' The four CREATE statements run in order on one connection. If any of them fails, for
            ' example because that table already exists, the statements after it are skipped and
            ' the exception leaves the method with the connection left open.
            Dim lcmd As New MySqlCommand(sSql, mConnection)
            lcmd.ExecuteScalar()


            ' Fattura is the primary key, so each receipt can have at most one customer row.
            sSql = "create table ClienteRicevutaFiscale (Fattura int primary key ,RagSociale VARCHAR(255),Cognome VARCHAR(255),"
            sSql += "Nome VARCHAR(255),Città VARCHAR(255),Via VARCHAR(255),N VARCHAR(255),"
            sSql += "CAP VARCHAR(255),Piva VARCHAR(255),CF VARCHAR(255),Stato VARCHAR(255),Provincia VARCHAR(255),Intestazione VARCHAR(255))"

            Dim lcmdI As New MySqlCommand(sSql, mConnection)
            lcmdI.ExecuteScalar()


            ' Line rows get their own auto-increment ID and point to a receipt through Fattura, so
            ' one receipt can have many lines. PrezzoUni and Sconto keep two decimals, and
            ' AliquotaIVA keeps four.
            sSql = "create table ContenutoRicevutaFiscale (ID INTEGER NOT NULL AUTO_INCREMENT primary key ,Fattura int,Descrizione VARCHAR(255),"
            sSql += "Un VARCHAR(255),Quantità int,PrezzoUni double(19,2),AliquotaIVA double(19,4),"
            sSql += "Sconto double(19,2),CODICE VARCHAR(255))"

            Dim lcmdII As New MySqlCommand(sSql, mConnection)
            lcmdII.ExecuteScalar()


            ' This table has no primary key, so nothing stops several heading rows from sharing
            ' one Fattura value.
            sSql = "create table IntestazioneRicevutaFiscale (Fattura int,Nome VARCHAR(255),"
            sSql += "Via VARCHAR(255),N VARCHAR(255),CAP VARCHAR(255),Citta VARCHAR(255),"
            sSql += "Stato VARCHAR(255),Piva VARCHAR(255),CF VARCHAR(255),Reg VARCHAR(255),Logo VARCHAR(255))"

            Dim lcmdIII As New MySqlCommand(sSql, mConnection)
            lcmdIII.ExecuteScalar()

            ' Reached only when all four tables were created.
            If mConnection.State = ConnectionState.Open Then mConnection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Creates FattureR and its customer, line and heading tables when the probe on FattureR fails.
    ''' The layout mirrors the receipt tables built in i2TabRicFisc, and the same probe covers all
    ''' four tables.
    ''' </summary>
    Private Sub i2TabFattureR()
        Dim sSql As String
        Dim mConnection As MySqlConnection

        Dim mConnectionString As String = "Data Source=" & Principale.TextBoxiIndirizzo.Text _
          & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text _
          & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;"

        mConnection = New MySqlConnection(mConnectionString)

        'Verifico se la tabella x esiste altrimenti va in Catch e la crea
        Try
            'Provo ad aprire la Tabella

            If mConnection.State = ConnectionState.Closed Then mConnection.Open()

            sSql = "SELECT count(*) FROM FattureR"

            Dim lcmd As New MySqlCommand(sSql, mConnection)
            Dim lrd As MySqlDataReader
            lrd = lcmd.ExecuteReader
            lrd.Read()
            Dim y = lrd.Item(0)
            lrd.Close()
            If mConnection.State = ConnectionState.Open Then mConnection.Close()

        Catch erra As Exception
            'Io Catturo l'errore critico e creo le tabella

            Debug.Print(erra.ToString)

            If mConnection.State = ConnectionState.Closed Then mConnection.Open()
            'Provo a creare la Tabella

            sSql = "create table FattureR (ID INTEGER NOT NULL AUTO_INCREMENT primary key ,Numero int, Giorno int,"
            sSql += " Mese int, Anno int, Pagamento VARCHAR(255), ST int, SIN int,"
            sSql += " SIM int, ARTIVA VARCHAR(50), Numerazione VARCHAR(50))"

            Dim lcmd As New MySqlCommand(sSql, mConnection)
            lcmd.ExecuteScalar()


            ' One customer row per invoice, enforced by Fattura being the primary key.
            sSql = "create table ClienteFatturaR (Fattura int primary key ,RagSociale VARCHAR(255),Cognome VARCHAR(255),"
            sSql += "Nome VARCHAR(255),Città VARCHAR(255),Via VARCHAR(255),N VARCHAR(255),"
            sSql += "CAP VARCHAR(255),Piva VARCHAR(255),CF VARCHAR(255),Stato VARCHAR(255),Provincia VARCHAR(255),Intestazione VARCHAR(255))"

            Dim lcmdI As New MySqlCommand(sSql, mConnection)
            lcmdI.ExecuteScalar()


            ' Invoice lines are linked to FattureR by Fattura, with the same money precision as
            ' the receipt lines.
            sSql = "create table ContenutoFatturaR (ID INTEGER NOT NULL AUTO_INCREMENT primary key ,Fattura int,Descrizione VARCHAR(255),"
            sSql += "Un VARCHAR(255),Quantità int,PrezzoUni Double(19,2),AliquotaIVA double(19,4),"
            sSql += "Sconto Double(19,2),CODICE VARCHAR(255))"

            Dim lcmdII As New MySqlCommand(sSql, mConnection)
            lcmdII.ExecuteScalar()


            ' No key on this table, as with IntestazioneRicevutaFiscale.
            sSql = "create table IntestazioneFatturaR (Fattura int,Nome VARCHAR(255),"
            sSql += "Via VARCHAR(255),N VARCHAR(255),CAP VARCHAR(255),Citta VARCHAR(255),"
            sSql += "Stato VARCHAR(255),Piva VARCHAR(255),CF VARCHAR(255),Reg VARCHAR(255),Logo VARCHAR(255))"

            Dim lcmdIII As New MySqlCommand(sSql, mConnection)
            lcmdIII.ExecuteScalar()


            ' Reached only after all four CREATE statements succeed; a failure partway leaves the
            ' later tables missing until the method runs again with FattureR deleted.
            If mConnection.State = ConnectionState.Open Then mConnection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Adds the Confermato column to Ordinazioni when the probe on it fails.
    ''' </summary>
    Private Sub i2TabOrdinazioni()
        Dim sSql As String
        Dim mConnection As MySqlConnection

        Dim mConnectionString As String = "Data Source=" & Principale.TextBoxiIndirizzo.Text _
          & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text _
          & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;"

        mConnection = New MySqlConnection(mConnectionString)

        'Verifico se la tabella x esiste altrimenti va in Catch e la crea
        Try
            'Provo ad aprire la Tabella

            If mConnection.State = ConnectionState.Closed Then mConnection.Open()

            sSql = "SELECT count(Confermato) FROM Ordinazioni"

            Dim lcmd As New MySqlCommand(sSql, mConnection)
            Dim lrd As MySqlDataReader
            lrd = lcmd.ExecuteReader
            lrd.Read()
            Dim y = lrd.Item(0)
            lrd.Close()
            If mConnection.State = ConnectionState.Open Then mConnection.Close()

        Catch erra As Exception
            'Io Catturo l'errore critico e creo le tabella

            Debug.Print(erra.ToString)

            If mConnection.State = ConnectionState.Closed Then mConnection.Open()
            'Provo a creare la Tabella
            sSql = "alter table Ordinazioni add column Confermato VARCHAR(255) default 'NO'"
            Dim lcmd As New MySqlCommand(sSql, mConnection)
            lcmd.ExecuteScalar()
            If mConnection.State = ConnectionState.Open Then mConnection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Adds the NomeMerce column to Fornitori when the probe on it fails. The column has no
    ''' default, so existing suppliers get NULL.
    ''' </summary>
    Private Sub i2TabFornitori()
        Dim sSql As String
        Dim mConnection As MySqlConnection

        Dim mConnectionString As String = "Data Source=" & Principale.TextBoxiIndirizzo.Text _
          & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text _
          & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;"

        mConnection = New MySqlConnection(mConnectionString)

        'Verifico se la tabella x esiste altrimenti va in Catch e la crea
        Try
            'Provo ad aprire la Tabella

            If mConnection.State = ConnectionState.Closed Then mConnection.Open()

            sSql = "SELECT count(NomeMerce) FROM Fornitori"

            Dim lcmd As New MySqlCommand(sSql, mConnection)
            Dim lrd As MySqlDataReader
            lrd = lcmd.ExecuteReader
            lrd.Read()
            Dim y = lrd.Item(0)
            lrd.Close()
            If mConnection.State = ConnectionState.Open Then mConnection.Close()

        Catch erra As Exception
            'Io Catturo l'errore critico e creo le tabella

            Debug.Print(erra.ToString)

            If mConnection.State = ConnectionState.Closed Then mConnection.Open()
            'Provo a creare la Tabella
            sSql = "alter table Fornitori add column NomeMerce VARCHAR(255)"
            Dim lcmd As New MySqlCommand(sSql, mConnection)
            lcmd.ExecuteScalar()
            If mConnection.State = ConnectionState.Open Then mConnection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Checks for the Sistema column on Visite and adds it when missing. When the column exists, it
    ''' also counts how many visits hold an empty Sistema.
    ''' </summary>
    Private Sub i2TabVisiteTI()
        Dim sSql As String
        Dim mConnection As MySqlConnection

        Dim mConnectionString As String = "Data Source=" & Principale.TextBoxiIndirizzo.Text _
          & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text _
          & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;"

        mConnection = New MySqlConnection(mConnectionString)

        'Verifico se la tabella x esiste altrimenti va in Catch e la crea
        Try
            'Provo ad aprire la Tabella

            If mConnection.State = ConnectionState.Closed Then mConnection.Open()

            'Prima Query: vedo se la tabella ha almeno 1 campo riempito
            sSql = "SELECT count(Sistema) FROM Visite"

            Dim lcmdI As New MySqlCommand(sSql, mConnection)
            Dim lrdI As MySqlDataReader
            lrdI = lcmdI.ExecuteReader
            lrdI.Read()
            Dim yI = lrdI.Item(0)
            ' The first reader is closed before the second command runs, because the connection
            ' cannot serve two open readers at once.
            lrdI.Close()

            'Seconda Query: vedo se la tabella ha almeno 1 campo NON riempito
            sSql = "SELECT count(Sistema) FROM Visite WHERE Sistema=''"

            Dim lcmdII As New MySqlCommand(sSql, mConnection)
            Dim lrdII As MySqlDataReader
            lrdII = lcmdII.ExecuteReader
            lrdII.Read()
            Dim yII = lrdII.Item(0)
            lrdII.Close()
            If yII > 0 Then
                '******************PER ORA LO LASCIO VUOTO******************
            End If
            ' If either query throws after Open, control jumps to the Catch with the connection
            ' still open, and the Catch runs the ALTER on it.
            If mConnection.State = ConnectionState.Open Then mConnection.Close()

        Catch erra As Exception
            'Io Catturo l'errore critico e creo le tabella

            Debug.Print(erra.ToString)

            If mConnection.State = ConnectionState.Closed Then mConnection.Open()
            'Provo a creare la Tabella
            sSql = "alter table Visite add column Sistema VARCHAR(255)"
            Dim lcmd As New MySqlCommand(sSql, mConnection)
            lcmd.ExecuteScalar()
            If mConnection.State = ConnectionState.Open Then mConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Adds the DataControllo column to Visite when the probe on it fails.
    ''' </summary>
    Private Sub i2TabVisite()
        Dim sSql As String
        Dim mConnection As MySqlConnection

        Dim mConnectionString As String = "Data Source=" & Principale.TextBoxiIndirizzo.Text _
          & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text _
          & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;"

        mConnection = New MySqlConnection(mConnectionString)

        'Verifico se la tabella x esiste altrimenti va in Catch e la crea
        Try
            'Provo ad aprire la Tabella

            If mConnection.State = ConnectionState.Closed Then mConnection.Open()

            sSql = "SELECT count(DataControllo) FROM Visite"

            Dim lcmd As New MySqlCommand(sSql, mConnection)
            Dim lrd As MySqlDataReader
            lrd = lcmd.ExecuteReader
            lrd.Read()
            Dim y = lrd.Item(0)
            lrd.Close()
            If mConnection.State = ConnectionState.Open Then mConnection.Close()

        Catch erra As Exception
            'Io Catturo l'errore critico e creo le tabella

            Debug.Print(erra.ToString)

            If mConnection.State = ConnectionState.Closed Then mConnection.Open()
            'Provo a creare la Tabella
            sSql = "alter table Visite add column DataControllo date"
            Dim lcmd As New MySqlCommand(sSql, mConnection)
            lcmd.ExecuteScalar()
            If mConnection.State = ConnectionState.Open Then mConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Adds up to three int columns to Scadenzario, LAC, VISITA and Buste, each checked in its own
    ''' Try block on one shared connection object.
    ''' </summary>
    Private Sub i2TabScadenzario()
        Dim sSql As String
        Dim mConnection As MySqlConnection

        Dim mConnectionString As String = "Data Source=" & Principale.TextBoxiIndirizzo.Text _
          & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text _
          & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;"

        mConnection = New MySqlConnection(mConnectionString)

        'Verifico se la tabella x esiste altrimenti va in Catch e la crea
        Try
            'Provo ad aprire la Tabella

            If mConnection.State = ConnectionState.Closed Then mConnection.Open()

            ' First check: LAC. Each block closes the connection when it finishes, and the next
            ' block reopens it through its Closed test.
            sSql = "SELECT count(LAC) FROM Scadenzario"

            Dim lcmd As New MySqlCommand(sSql, mConnection)
            Dim lrd As MySqlDataReader
            lrd = lcmd.ExecuteReader
            lrd.Read()
            Dim y = lrd.Item(0)
            lrd.Close()
            If mConnection.State = ConnectionState.Open Then mConnection.Close()

        Catch erra As Exception
            'Io Catturo l'errore critico e creo le tabella

            Debug.Print(erra.ToString)

            If mConnection.State = ConnectionState.Closed Then mConnection.Open()
            'Provo a creare la Tabella
            sSql = "alter table Scadenzario add column LAC int DEFAULT 0"
            Dim lcmd As New MySqlCommand(sSql, mConnection)
            lcmd.ExecuteScalar()
            If mConnection.State = ConnectionState.Open Then mConnection.Close()
        End Try

        ' The blocks are independent: a successful probe or a successful ALTER in one block lets
        ' the next one run. An exception raised inside a Catch leaves the method, so the remaining
        ' columns are not checked on that call.
        Try
            'Provo ad aprire la Tabella

            If mConnection.State = ConnectionState.Closed Then mConnection.Open()

            ' Second check: VISITA, same probe-then-add pattern as LAC.
            sSql = "SELECT count(VISITA) FROM Scadenzario"

            Dim lcmd As New MySqlCommand(sSql, mConnection)
            Dim lrd As MySqlDataReader
            lrd = lcmd.ExecuteReader
            lrd.Read()
            Dim y = lrd.Item(0)
            lrd.Close()
            If mConnection.State = ConnectionState.Open Then mConnection.Close()

        Catch erra As Exception
            'Io Catturo l'errore critico e creo le tabella

            Debug.Print(erra.ToString)

            If mConnection.State = ConnectionState.Closed Then mConnection.Open()
            'Provo a creare la Tabella
            sSql = "alter table Scadenzario add column VISITA int DEFAULT 0"
            Dim lcmd As New MySqlCommand(sSql, mConnection)
            lcmd.ExecuteScalar()
            If mConnection.State = ConnectionState.Open Then mConnection.Close()
        End Try


        ' Third check: Buste, run only if the two blocks above did not throw out of the method.
        Try
            'Provo ad aprire la Tabella

            If mConnection.State = ConnectionState.Closed Then mConnection.Open()

            sSql = "SELECT count(Buste) FROM Scadenzario"

            Dim lcmd As New MySqlCommand(sSql, mConnection)
            Dim lrd As MySqlDataReader
            lrd = lcmd.ExecuteReader
            lrd.Read()
            Dim y = lrd.Item(0)
            lrd.Close()
            If mConnection.State = ConnectionState.Open Then mConnection.Close()

        Catch erra As Exception
            'Io Catturo l'errore critico e creo le tabella

            Debug.Print(erra.ToString)

            If mConnection.State = ConnectionState.Closed Then mConnection.Open()
            'Provo a creare la Tabella
            sSql = "alter table Scadenzario add column Buste int DEFAULT 0"
            ' Adds Buste with DEFAULT 0 when the probe above failed, then closes the connection,
            ' which is the last state this method leaves it in.
            Dim lcmd As New MySqlCommand(sSql, mConnection)
            lcmd.ExecuteScalar()
            If mConnection.State = ConnectionState.Open Then mConnection.Close()
        End Try
    End Sub

#End Region

End Class
