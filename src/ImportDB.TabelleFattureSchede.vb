' Brings an existing MySQL database up to the schema the program expects. Each method checks for
' one column or table and adds it when that check fails. It builds its own connection from the
' address, database, user and password text boxes on the Principale form. It runs a SELECT that
' names the wanted column or table, and treats any exception from that probe as "missing",
' answering with an ALTER TABLE or CREATE TABLE. The methods share no state beyond those text
' boxes, so their order does not matter, and once a column or table exists its probe succeeds and
' nothing is altered.
Imports MySql.Data.MySqlClient
Partial Public Class ImportDB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ensures Fatture has a Numerazione column. count over a named column also works on an empty
    ''' table, returning 0, so the usual way for this probe to throw is an unknown column, which the
    ''' catch block then adds as VARCHAR(50) with an empty-string default.
    ''' </summary>
    Private Sub i2TabFatture()

        ' The connection string is read from the Principale text boxes on every call, so edits to
        ' those boxes apply to the next step; the 30-second connect timeout bounds how long Open
        ' waits.
        Dim objConn As New MySql.Data.MySqlClient.MySqlConnection("Data Source=" & Principale.TextBoxiIndirizzo.Text & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;")
        Dim filesql As String
        Try


            ' The State check lets this same object be opened again in the catch block and, in
            ' methods with several probes, in later Try blocks.
            If objConn.State = ConnectionState.Closed Then objConn.Open()
            filesql = "SELECT count(Numerazione) FROM Fatture"
            Dim myCommand As New MySql.Data.MySqlClient.MySqlCommand(filesql, objConn)
            Dim reader As MySqlDataReader = myCommand.ExecuteReader
            ' The count is read and then discarded; only whether the query throws decides what
            ' happens next.
            reader.Read()
            Dim test = reader.Item(0)

            reader.Close()
            ' On the success path the connection is closed here and the catch block never runs, so
            ' an existing column is left untouched.
            If objConn.State = ConnectionState.Open Then objConn.Close()
        Catch ex As Exception
            ' If the probe failed after Open succeeded, the connection is still open and is
            ' reused. If Open itself failed, a second Open is tried here, and any exception it
            ' raises leaves the method, since the catch has no handler of its own.
            If objConn.State = ConnectionState.Closed Then objConn.Open()
            filesql = "alter table Fatture add column Numerazione VARCHAR(50) DEFAULT ''"
            Dim myCommand As New MySql.Data.MySqlClient.MySqlCommand(filesql, objConn)
            myCommand.ExecuteScalar()
            If objConn.State = ConnectionState.Open Then objConn.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Adds a Prez3 column to five detail tables in turn: ContenutoFattura, ContenutoFatturaR,
    ''' ContenutoRicevutaFiscale, ContenutoOrdinazione and ContenutoPreventivo. Each table has its
    ''' own Try block, so a table that already has Prez3 does not stop the check of the next. The
    ''' single connection object is closed at the end of each block and reopened at the start of the
    ''' next.
    ''' </summary>
    Private Sub i2TabFattPrez3()

        Dim objConn As New MySql.Data.MySqlClient.MySqlConnection("Data Source=" & Principale.TextBoxiIndirizzo.Text & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;")
        Dim filesql As String
        Try


            If objConn.State = ConnectionState.Closed Then objConn.Open()
            filesql = "SELECT count(Prez3) FROM ContenutoFattura"
            Dim myCommand As New MySql.Data.MySqlClient.MySqlCommand(filesql, objConn)
            Dim reader As MySqlDataReader = myCommand.ExecuteReader
            reader.Read()
            Dim test = reader.Item(0)

            reader.Close()
            If objConn.State = ConnectionState.Open Then objConn.Close()
        Catch ex As Exception
            If objConn.State = ConnectionState.Closed Then objConn.Open()
            ' No default is given, so rows already in the table get NULL in the new Prez3 column.
            filesql = "alter table ContenutoFattura add column Prez3 double(19,4)"
            Dim myCommand As New MySql.Data.MySqlClient.MySqlCommand(filesql, objConn)
            myCommand.ExecuteScalar()
            If objConn.State = ConnectionState.Open Then objConn.Close()
        End Try
        ' Reached whichever path the previous block took, because both the success and catch paths
        ' end by closing the connection.
        Try


            If objConn.State = ConnectionState.Closed Then objConn.Open()
            filesql = "SELECT count(Prez3) FROM ContenutoFatturaR"
            Dim myCommand As New MySql.Data.MySqlClient.MySqlCommand(filesql, objConn)
            Dim reader As MySqlDataReader = myCommand.ExecuteReader
            reader.Read()
            Dim test = reader.Item(0)

            reader.Close()
            If objConn.State = ConnectionState.Open Then objConn.Close()
        Catch ex As Exception
            If objConn.State = ConnectionState.Closed Then objConn.Open()
            filesql = "alter table ContenutoFatturaR add column Prez3 double(19,4)"
            Dim myCommand As New MySql.Data.MySqlClient.MySqlCommand(filesql, objConn)
            myCommand.ExecuteScalar()
            If objConn.State = ConnectionState.Open Then objConn.Close()
        End Try
        Try


            If objConn.State = ConnectionState.Closed Then objConn.Open()
            filesql = "SELECT count(Prez3) FROM ContenutoRicevutaFiscale"
            Dim myCommand As New MySql.Data.MySqlClient.MySqlCommand(filesql, objConn)
            Dim reader As MySqlDataReader = myCommand.ExecuteReader
            reader.Read()
            Dim test = reader.Item(0)

            reader.Close()
            If objConn.State = ConnectionState.Open Then objConn.Close()
        Catch ex As Exception
            If objConn.State = ConnectionState.Closed Then objConn.Open()
            filesql = "alter table ContenutoRicevutaFiscale add column Prez3 double(19,4)"
            Dim myCommand As New MySql.Data.MySqlClient.MySqlCommand(filesql, objConn)
            myCommand.ExecuteScalar()
            If objConn.State = ConnectionState.Open Then objConn.Close()
        End Try
        Try


            If objConn.State = ConnectionState.Closed Then objConn.Open()
            filesql = "SELECT count(Prez3) FROM ContenutoOrdinazione"
            Dim myCommand As New MySql.Data.MySqlClient.MySqlCommand(filesql, objConn)
            Dim reader As MySqlDataReader = myCommand.ExecuteReader
            reader.Read()
            Dim test = reader.Item(0)

            reader.Close()
            If objConn.State = ConnectionState.Open Then objConn.Close()
        Catch ex As Exception
            If objConn.State = ConnectionState.Closed Then objConn.Open()
            filesql = "alter table ContenutoOrdinazione add column Prez3 double(19,4)"
            Dim myCommand As New MySql.Data.MySqlClient.MySqlCommand(filesql, objConn)
            myCommand.ExecuteScalar()
            If objConn.State = ConnectionState.Open Then objConn.Close()
        End Try
        Try


            If objConn.State = ConnectionState.Closed Then objConn.Open()
            filesql = "SELECT count(Prez3) FROM ContenutoPreventivo"
            Dim myCommand As New MySql.Data.MySqlClient.MySqlCommand(filesql, objConn)
            Dim reader As MySqlDataReader = myCommand.ExecuteReader
            reader.Read()
            Dim test = reader.Item(0)

            reader.Close()
            If objConn.State = ConnectionState.Open Then objConn.Close()
        Catch ex As Exception
            If objConn.State = ConnectionState.Closed Then objConn.Open()
            filesql = "alter table ContenutoPreventivo add column Prez3 double(19,4)"
            Dim myCommand As New MySql.Data.MySqlClient.MySqlCommand(filesql, objConn)
            myCommand.ExecuteScalar()
            If objConn.State = ConnectionState.Open Then objConn.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Ensures LentineScheda has the MaterialeD and MaterialeS text columns, both VARCHAR(255) with
    ''' an empty-string default.
    ''' </summary>
    Private Sub i2TabLentineScheda()

        Dim objConn As New MySql.Data.MySqlClient.MySqlConnection("Data Source=" & Principale.TextBoxiIndirizzo.Text & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;")
        Dim filesql As String
        Try


            If objConn.State = ConnectionState.Closed Then objConn.Open()
            ' Only MaterialeD is probed; MaterialeS is added only in the same catch block, right
            ' after MaterialeD.
            filesql = "SELECT count(MaterialeD) FROM LentineScheda"
            Dim myCommand As New MySql.Data.MySqlClient.MySqlCommand(filesql, objConn)
            Dim reader As MySqlDataReader = myCommand.ExecuteReader
            reader.Read()
            Dim test = reader.Item(0)

            reader.Close()
            If objConn.State = ConnectionState.Open Then objConn.Close()
        Catch ex As Exception
            If objConn.State = ConnectionState.Closed Then objConn.Open()
            filesql = "alter table LentineScheda add column MaterialeD VARCHAR(255) DEFAULT ''"
            Dim myCommand As New MySql.Data.MySqlClient.MySqlCommand(filesql, objConn)
            myCommand.ExecuteScalar()
            ' If this second ALTER throws, for example because MaterialeS already exists, the
            ' exception leaves the method with the connection still open while MaterialeD stays
            ' added.
            filesql = "alter table LentineScheda add column MaterialeS VARCHAR(255) DEFAULT ''"
            myCommand = New MySql.Data.MySqlClient.MySqlCommand(filesql, objConn)
            myCommand.ExecuteScalar()
            If objConn.State = ConnectionState.Open Then objConn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Creates the Scheda21Punti table when a count over it cannot be run.
    ''' </summary>
    Private Sub i2Tab21Punti()

        Dim objConn As New MySql.Data.MySqlClient.MySqlConnection("Data Source=" & Principale.TextBoxiIndirizzo.Text & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;")
        Dim filesql As String
        Try


            If objConn.State = ConnectionState.Closed Then objConn.Open()
            ' count(*) names no column, so this probe fails only when the table is missing or the
            ' query cannot run at all.
            filesql = "SELECT count(*) FROM Scheda21Punti"
            Dim myCommand As New MySql.Data.MySqlClient.MySqlCommand(filesql, objConn)
            Dim reader As MySqlDataReader = myCommand.ExecuteReader
            reader.Read()
            Dim test = reader.Item(0)

            reader.Close()
            If objConn.State = ConnectionState.Open Then objConn.Close()
        Catch ex As Exception
            If objConn.State = ConnectionState.Closed Then objConn.Open()
            ' The table gets an auto-increment integer ID as primary key and 27 nullable
            ' VARCHAR(50) columns, CampoA1 through CampoA27. The statement is joined from several
            ' lines, each continuation starting with a space so that definitions stay separated.
            filesql = "create table Scheda21Punti (ID INTEGER NOT NULL AUTO_INCREMENT primary key ,CampoA1 VARCHAR(50), CampoA2 VARCHAR(50),"
            filesql += " CampoA3 VARCHAR(50), CampoA4 VARCHAR(50), CampoA5 VARCHAR(50), CampoA6 VARCHAR(50), CampoA7 VARCHAR(50),"
            filesql += " CampoA8 VARCHAR(50), CampoA9 VARCHAR(50), CampoA10 VARCHAR(50), CampoA11 VARCHAR(50), CampoA12 VARCHAR(50),"
            filesql += " CampoA13 VARCHAR(50), CampoA14 VARCHAR(50), CampoA15 VARCHAR(50), CampoA16 VARCHAR(50), CampoA17 VARCHAR(50),"
            filesql += " CampoA18 VARCHAR(50), CampoA19 VARCHAR(50), CampoA20 VARCHAR(50), CampoA21 VARCHAR(50), CampoA22 VARCHAR(50),"
            filesql += " CampoA23 VARCHAR(50), CampoA24 VARCHAR(50), CampoA25 VARCHAR(50), CampoA26 VARCHAR(50), CampoA27 VARCHAR(50))"
            Dim myCommand As New MySql.Data.MySqlClient.MySqlCommand(filesql, objConn)
            myCommand.ExecuteScalar()

            If objConn.State = ConnectionState.Open Then objConn.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Creates the TessereFidelity table with the same count(*) probe, so an existing table is
    ''' never recreated or altered here.
    ''' </summary>
    Private Sub i2TabFidelity()

        Dim objConn As New MySql.Data.MySqlClient.MySqlConnection("Data Source=" & Principale.TextBoxiIndirizzo.Text & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;")
        Dim filesql As String
        Try


            If objConn.State = ConnectionState.Closed Then objConn.Open()
            filesql = "SELECT count(*) FROM TessereFidelity"
            Dim myCommand As New MySql.Data.MySqlClient.MySqlCommand(filesql, objConn)
            Dim reader As MySqlDataReader = myCommand.ExecuteReader
            reader.Read()
            Dim test = reader.Item(0)

            reader.Close()
            If objConn.State = ConnectionState.Open Then objConn.Close()
        Catch ex As Exception
            If objConn.State = ConnectionState.Closed Then objConn.Open()
            ' ID is the auto-increment primary key; Codice and IDCliente are VARCHAR(50) and
            ' DataIN holds a date.
            filesql = "create table TessereFidelity (ID INTEGER NOT NULL AUTO_INCREMENT primary key ,Codice VARCHAR(50), IDCliente VARCHAR(50),"
            ' PuntiA1 to PuntiA10 are ints defaulting to 0, so a new row starts with every counter
            ' at zero unless its INSERT sets them.
            filesql += "DataIN date,PuntiA1 int DEFAULT 0,PuntiA2 int DEFAULT 0,PuntiA3 int DEFAULT 0,PuntiA4 int DEFAULT 0,PuntiA5 int DEFAULT 0,"
            filesql += "PuntiA6 int DEFAULT 0,PuntiA7 int DEFAULT 0,PuntiA8 int DEFAULT 0,PuntiA9 int DEFAULT 0,PuntiA10 int DEFAULT 0,"
            ' Four nullable VARCHAR(255) note fields end the definition, and the closing
            ' parenthesis ends the column list.
            filesql += "Note1 VARCHAR(255),Note2 VARCHAR(255),Note3 VARCHAR(255),Note4 VARCHAR(255))"
            Dim myCommand As New MySql.Data.MySqlClient.MySqlCommand(filesql, objConn)
            ' ExecuteScalar runs the CREATE statement; its return value is ignored.
            myCommand.ExecuteScalar()

            If objConn.State = ConnectionState.Open Then objConn.Close()
        End Try


    End Sub

End Class
