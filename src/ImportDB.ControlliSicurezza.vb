Imports System.IO
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient


Partial Public Class ImportDB
    Inherits System.Windows.Forms.Form



    '
    '
    '***************************************************************************************************************
    '                                   C O N T R O L L O   D I   S I C U R E Z Z A   P R O G R A M M A
    '***************************************************************************************************************
    '
    Private Sub ControlloDB()

        ' Any runtime error in the body jumps to ErrorHandler, which shows a message box and
        ' appends one line to Error.log in the startup folder.
        On Error GoTo ErrorHandler


        ' Only the startup folder is checked for Database.mdb. When the file is missing, the user
        ' gets the error message, the form closes, and nothing else in this method runs.
        If Not File.Exists(Application.StartupPath & "\Database.mdb") Then

            MsgBox("ERRORE 5059" & Chr(13) & "Contattare il fornitore al numero : " & numtel & Chr(13) _
            & "per richiedere assistenza tecnica.")

            Close()
            Exit Sub
        Else
            ' When the file is present, the two Principale menu items are enabled.
            ' FileAttributes.Normal then clears flags such as ReadOnly and Hidden on the database
            ' file.
            Principale.DatiInterniToolStripMenuItem1.Enabled = True
            Principale.EsportaToolStripMenuItem.Enabled = True
            File.SetAttributes(Application.StartupPath & "\Database.mdb", FileAttributes.Normal)

        End If


        ' Without this Exit Sub, the normal path would fall through into ErrorHandler.
        Exit Sub

ErrorHandler:
        ' The handler both shows a message and writes to Error.log.
        If Err.Number <> 0 Then
            'Errore non gestito
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & Chr(13) & Chr(10) & _
                   "Contattare il Fornitore del Software per segnalare l'errore.")

            Dim ErrorLogFile As String
            ErrorLogFile = Application.StartupPath & "\Error.log"

            ' AppendAllText creates Error.log if it is absent. Day, month, hour and minute are not
            ' zero-padded, so 9:05 is written as "Ora:9:5".
            File.AppendAllText(ErrorLogFile, Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & _
                               " - Error Number: " & Err.Number & " Line:" & Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & Chr(13) & Chr(10))
        End If


    End Sub
    '
    '
    '***************************************************************************************************************
    '                                   C O N T R O L L O   D I   S E C U R I T Y   D I M O S T R A T I V O
    '***************************************************************************************************************
    '
    Private Sub controlloSecutityDEMO()

        ' Every database step below runs under this handler, so a failed read jumps to
        ' ErrorHandler and skips the connection closes that follow.
        On Error GoTo ErrorHandler


        Dim datainstall As Date
        Dim CodSblocco As String
        Dim CodSbloccoInse As String
        Dim CodSbloccoLetto As String
        Dim durata As TimeSpan


        ' buffer and descrFS are 255 spaces each, matching the 255 length arguments passed to
        ' GetVolumeInformation for the volume name and file system name.
        Dim descr As String = Space(255)
        Dim descrFS As String = Space(255)
        Dim rootpath As String = "C:\"
        Dim buffer As String = descr
        Dim err_number As Integer
        Dim numero_di_serie As Integer
        Dim maximum_component_length As Integer = 0
        Dim file_system_flags As Integer = 0
        Dim ret_int As Integer
        Dim hddSerial As String

        Dim newFileSystemNameBuffer As String

        ' numero_di_serie receives the serial number of the C:\ volume. It is used only when
        ' DatiSoftware is still empty; the later comparisons use stored CodiceHD values instead.
        ret_int = GetVolumeInformation(rootpath, buffer, 255, numero_di_serie, maximum_component_length, file_system_flags, descrFS, 255)

        'imposta la stringa del codice SQL da utilizzare
        Dim strSql As String

        'imposta gli oggetti comando e lettore dei dati
        Dim objCommand As OleDbCommand
        Dim objReader As OleDbDataReader

        Dim DataInstallazione As Date
        Dim DataSistema As Date
        Dim dataPrimaOperazione As Date

        Dim nOper As Integer
        Dim recordCount As Integer

        Dim dataSys As Date

        Dim ObjcommandA As OleDbCommand
        Dim ObjcommandC As OleDbCommand
        Dim ObjcommandD As OleDbCommand
        Dim ObjcommandE As OleDbCommand
        Dim ObjcommandF As OleDbCommand

        Dim objReaderA As OleDbDataReader
        Dim objReaderC As OleDbDataReader
        Dim objReaderD As OleDbDataReader
        Dim objReaderE As OleDbDataReader
        Dim objReaderF As OleDbDataReader

        Dim objAdapterA As OleDbDataAdapter
        Dim ObjcommandB As OleDbCommand


        'crea un nuovo comando
        objCommand = New OleDbCommand

        'apre la connessione al database
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()

        ' objConnection is shared with the other methods of this form, so it is opened only if it
        ' is closed.
        objCommand.Connection = objConnection


        ' The row count of DatiSoftware decides between first-run setup and the full check.
        strSql = "SELECT count(*) FROM DatiSoftware"
        ObjcommandA = New OleDbCommand(strSql, objConnection)
        objReaderA = ObjcommandA.ExecuteReader
        objReaderA.Read()
        recordCount = objReaderA(0)
        objReaderA.Close()

        ' On first run a single row is written with ID 0, today's date in the current culture's
        ' text form, the volume serial as CodiceHD, ten zeros as Sblocco and Licenza -1. After
        ' that the method returns with no demo check.
        If recordCount = 0 Then

            'devo inserire il primo record con il numero  di serie dell'hard disk nel database
            dataSys = Date.Now
            strSql = "INSERT INTO DatiSoftware (ID,DataInstall,CodiceHD,Sblocco,Licenza) VALUES (" & _
                      "0,'" & dataSys.Date & "','" & numero_di_serie & "','0000000000',-1)"
            ObjcommandB = New OleDbCommand(strSql, objConnection)
            ' ExecuteScalar only runs the INSERT. It gives Nothing for a statement that returns no
            ' row, so objAdapterA only receives Nothing.
            objAdapterA = ObjcommandB.ExecuteScalar
            objConnection.Close()
            Exit Sub

        End If

        ' Each read here takes the first row only. CodiceHD from DatiSoftware and CodiceHD from
        ' DatiHardware must be equal for the check to go on without asking.
        strSql = "SELECT CodiceHD FROM DatiSoftware"
        ObjcommandC = New OleDbCommand(strSql, objConnection)
        objReaderC = ObjcommandC.ExecuteReader
        objReaderC.Read()
        hddSerial = objReaderC(0)
        objReaderC.Close()

        strSql = "SELECT CodiceHD FROM DatiHardware"
        objCommand = New OleDbCommand(strSql, objConnection)
        objReader = objCommand.ExecuteReader
        objReader.Read()
        newFileSystemNameBuffer = objReader(0)
        objReader.Close()

        ' On a mismatch the user may run sblocco. That method closes the shared connection on its
        ' normal paths, so the connection is reopened here before the next queries.
        If hddSerial <> newFileSystemNameBuffer Then

            If MsgBox("Il Database in uso non ha un corretto Codice di Sblocco." & Chr(13) & _
            "Si vuole inserire un nuovo Codice di Sblocco", vbYesNo) = vbYes Then
                sblocco()

                If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Else
                If objConnection.State = ConnectionState.Open Then objConnection.Close()
                Close()
                Exit Sub
            End If
        End If


        'controllo che in data install non sia stato modificato 

        strSql = "SELECT Count(*) FROM Operazioni"
        ' The install-date check runs only when Operazioni has at least one row. With zero rows,
        ' the date comparison is skipped.
        ObjcommandF = New OleDbCommand(strSql, objConnection)
        objReaderF = ObjcommandF.ExecuteReader
        objReaderF.Read()
        nOper = objReaderF(0)
        objReaderF.Close()

        If nOper > 0 Then
            strSql = "SELECT DataInstall FROM DatiSoftware"
            ObjcommandA = New OleDbCommand(strSql, objConnection)
            objReaderA = ObjcommandA.ExecuteReader
            objReaderA.Read()
            DataInstallazione = objReaderA(0)
            objReaderA.Close()

            ' Only the first row of this ordering is read and taken as the earliest operation.
            strSql = "SELECT Data FROM Operazioni ORDER BY Data"
            ObjcommandC = New OleDbCommand(strSql, objConnection)
            objReaderC = ObjcommandC.ExecuteReader
            objReaderC.Read()
            dataPrimaOperazione = objReaderC(0)
            objReaderC.Close()

            ' An operation dated before the install day counts as damage. In that case the
            ' connection is closed, the form is closed, and the method stops.
            If dataPrimaOperazione.Date < DataInstallazione.Date Then
                MsgBox("Rilevato un grave danneggiamento del DataBase." & Chr(13) & _
                "Contattare il fornitore al numero : " & numtel)

                If objConnection.State = ConnectionState.Open Then objConnection.Close()
                Close()
                Exit Sub

            End If

        End If

        strSql = "SELECT DataInstall FROM DatiSoftware"
        ObjcommandC = New OleDbCommand(strSql, objConnection)
        objReaderC = ObjcommandC.ExecuteReader
        objReaderC.Read()
        datainstall = objReaderC(0)
        objReaderC.Close()

        ' durata is whole days from the install date to today, because both sides are dates
        ' without time. For example, an install 20 days ago gives durata.Days = 20.
        durata = Date.Now.Date.Subtract(datainstall)

        'recupero del codice dallo sblocco
        strSql = "SELECT Sblocco FROM DatiSoftware"
        ObjcommandD = New OleDbCommand(strSql, objConnection)
        objReaderD = ObjcommandD.ExecuteReader
        objReaderD.Read()
        CodSblocco = objReaderD(0)
        objReaderD.Close()


        ' The expected unlock code is built from DatiHardware's CodiceHD by the same
        ' digit-and-dash substitution that sblocco uses. It is then compared with the stored
        ' Sblocco.
        CodSbloccoInse = newFileSystemNameBuffer

        CodSbloccoInse = Replace(CodSbloccoInse, "0", codice0A)
        CodSbloccoInse = Replace(CodSbloccoInse, "1", codice0B)
        CodSbloccoInse = Replace(CodSbloccoInse, "2", codice0C)
        CodSbloccoInse = Replace(CodSbloccoInse, "3", codice0D)
        CodSbloccoInse = Replace(CodSbloccoInse, "4", codice0E)
        CodSbloccoInse = Replace(CodSbloccoInse, "5", codice0F)
        CodSbloccoInse = Replace(CodSbloccoInse, "6", codice0G)
        CodSbloccoInse = Replace(CodSbloccoInse, "7", codice0H)
        CodSbloccoInse = Replace(CodSbloccoInse, "8", codice0I)
        CodSbloccoInse = Replace(CodSbloccoInse, "9", codice0L)
        CodSbloccoInse = Replace(CodSbloccoInse, "-", codice0M)


        ' A stored Sblocco of "0" is compared as nine zeros.
        If CodSblocco = "0" Then CodSblocco = "000000000"

        ' While still inside durataDEMO days and not unlocked, the method returns early. A
        ' countdown appears only in the last nine days. For example, with durataDEMO 60 and 55
        ' days elapsed, it shows 5.
        If durata.Days < durataDEMO And CodSblocco <> CodSbloccoInse Then
            If durata.Days > durataDEMO - 10 Then
                MsgBox("La versione Demo si bloccherà tra giorni  " & durataDEMO - durata.Days & Chr(13) & _
                       "Per acquistare il prodotto contattare il fornitore al numero : " & numtel)
            End If

            objConnection.Close()
            Exit Sub
        End If

        ' A matching code disables ToolStripMenuItem57, and the checks continue.
        If CodSblocco = CodSbloccoInse Then
            Principale.ToolStripMenuItem57.Enabled = False
            'caso in cui l'utente abbia già inserito il codice corretto
        End If

        'richiedo il codice di accesso alla demo
        strSql = "SELECT Sblocco FROM DatiSoftware"
        'imposta l'oggetto comando
        objCommand = New OleDbCommand(strSql, objConnection)
        ' From here on, execution continues only when the demo period has elapsed or the code
        ' already matches. The stored code and expected code are rebuilt the same way as above.
        objReader = objCommand.ExecuteReader

        objReader.Read()
        CodSblocco = objReader(0)
        objReader.Close()

        CodSbloccoInse = newFileSystemNameBuffer

        CodSbloccoInse = Replace(CodSbloccoInse, "0", codice0A)
        CodSbloccoInse = Replace(CodSbloccoInse, "1", codice0B)
        CodSbloccoInse = Replace(CodSbloccoInse, "2", codice0C)
        CodSbloccoInse = Replace(CodSbloccoInse, "3", codice0D)
        CodSbloccoInse = Replace(CodSbloccoInse, "4", codice0E)
        CodSbloccoInse = Replace(CodSbloccoInse, "5", codice0F)
        CodSbloccoInse = Replace(CodSbloccoInse, "6", codice0G)
        CodSbloccoInse = Replace(CodSbloccoInse, "7", codice0H)
        CodSbloccoInse = Replace(CodSbloccoInse, "8", codice0I)
        CodSbloccoInse = Replace(CodSbloccoInse, "9", codice0L)
        CodSbloccoInse = Replace(CodSbloccoInse, "-", codice0M)


        ' se lo sblocco è 0 va posta la stringa in maniera diversa
        If CodSblocco = "0" Then CodSblocco = "000000000"

        ' When the code still differs, the user is asked for an activation code. The connection is
        ' closed while InsSbloccoDEMO is shown and closed, then reopened so Sblocco can be read
        ' again.
        If CodSbloccoInse <> CodSblocco Then

            If MsgBox("Richiesto codice di attivazione valido." & Chr(13) & _
            "Si dispone del codice d'attivazione?", vbYesNo) = vbYes Then
                objConnection.Close()
                InsSbloccoDEMO.MdiParent = Principale
                InsSbloccoDEMO.Show()
                InsSbloccoDEMO.Close()
                objConnection.Open()

                strSql = "SELECT Sblocco FROM DatiSoftware"
                'imposta l'oggetto comando
                ObjcommandE = New OleDbCommand(strSql, objConnection)
                objReaderE = ObjcommandE.ExecuteReader

                objReaderE.Read()
                CodSbloccoLetto = objReaderE(0)
                objReaderE.Close()

                ' If the reread code now matches, Licenza becomes -2 on row ID 0 and the menu is
                ' disabled. Otherwise the menu is enabled and the form closes.
                If CodSbloccoLetto = CodSbloccoInse Then

                    'codice trovato il database viene caricato normalmente
                    MsgBox("Codice Corretto." & Chr(13) & "Demo sbloccata!")

                    strSql = "UPDATE DatiSoftware SET Licenza=-2 WHERE ID=0"
                    'crea un nuovo comando
                    objCommand = New OleDbCommand(strSql, objConnection)
                    ' ExecuteScalar only runs the UPDATE, so objAdapterA receives Nothing.
                    objAdapterA = objCommand.ExecuteScalar
                    Principale.ToolStripMenuItem57.Enabled = False
                Else
                    MsgBox("Codice Errato")
                    Principale.ToolStripMenuItem57.Enabled = True
                    If objConnection.State = ConnectionState.Open Then objConnection.Close()
                    Close()
                    Exit Sub
                End If
            Else

                ' Declining to enter a code ends the check: the user sees the supplier message,
                ' the connection is closed, and the form closes.
                MsgBox("Per ottenere il codice di accesso," & Chr(13) & "contattare il fornitore" & Chr(13) & "al numero telefonico : " & numtel)
                If objConnection.State = ConnectionState.Open Then objConnection.Close()
                Close()
                Exit Sub

            End If

        End If

        ' newFileSystemNameBuffer now holds the expected unlock code, so the next comparison is
        ' code against code.
        newFileSystemNameBuffer = CodSbloccoInse

        strSql = "SELECT DataInstall FROM DatiSoftware"
        ObjcommandA = New OleDbCommand(strSql, objConnection)
        objReaderA = ObjcommandA.ExecuteReader
        objReaderA.Read()
        DataInstallazione = objReaderA(0)
        objReaderA.Close()

        DataSistema = Date.Now.Date
        ' This second duration check uses a fixed limit of 60 days, with a warning after day 50.
        ' For example, 53 elapsed days shows "tra giorni 7".
        durata = DataSistema.Subtract(DataInstallazione)
        'a questo punto abbiamo la durata della demo

        If durata.Days < 60 And newFileSystemNameBuffer <> CodSblocco Then

            'il software ha un codice di utilizzo limitato e non ancora sbloccato
            If durata.Days > 50 Then
                MsgBox("La versione Demo si bloccherà tra giorni  " & 60 - durata.Days & Chr(13) & _
                       "Per acquistare il prodotto contattare il fornitore al numero : " & numtel)
            End If

            ' Both branches close the connection. Only the still-in-demo branch disables
            ' ToolStripMenuItem57.
            If objConnection.State = ConnectionState.Open Then objConnection.Close()
            Principale.ToolStripMenuItem57.Enabled = False

        Else
            If objConnection.State = ConnectionState.Open Then objConnection.Close()
        End If


        ' Exit Sub keeps the normal path out of ErrorHandler.
        Exit Sub

ErrorHandler:
        ' The error log line has the same format as the one written in ControlloDB.
        If Err.Number <> 0 Then
            'Errore non gestito
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & Chr(13) & Chr(10) & _
                   "Contattare il Fornitore del Software per segnalare l'errore.")

            Dim ErrorLogFile As String
            ErrorLogFile = Application.StartupPath & "\Error.log"

            File.AppendAllText(ErrorLogFile, Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & _
                               " - Error Number: " & Err.Number & " Line:" & Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & Chr(13) & Chr(10))
        End If


    End Sub
    '
    '
    '***************************************************************************************************************
    '                         C O N T R O L L O    D I    S E C U R I T Y    C L I E N T E
    '***************************************************************************************************************
    '
    Private Sub controllaSECliente()
        ' A failed query here jumps to ErrorHandler before the connection is closed.
        On Error GoTo ErrorHandler


        Dim CodSblocco As String
        Dim newFileSystemNameBuffer As String
        Dim CodSbloccoInse As String

        'imposta la stringa del codice SQL da utilizzare
        Dim strSql As String

        'imposta gli oggetti comando e lettore dei dati
        Dim objCommand As OleDbCommand
        Dim objReader As OleDbDataReader

        objCommand = New OleDbCommand


        'apre la connessione al database
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()


        'crea un nuovo comando
        objCommand.Connection = objConnection

        'imposta la stringa del codice SQL da utilizzare
        strSql = "SELECT Sblocco FROM DatiSoftware"
        'imposta l'oggetto comando
        objCommand = New OleDbCommand(strSql, objConnection)
        ' Only the first row of DatiSoftware is read for Sblocco.
        objReader = objCommand.ExecuteReader


        objReader.Read()
        CodSblocco = objReader(0)
        objReader.Close()

        strSql = "SELECT CodiceHD FROM DatiHardware"
        'imposta l'oggetto comando
        objCommand = New OleDbCommand(strSql, objConnection)
        objReader = objCommand.ExecuteReader


        objReader.Read()
        ' The hardware code comes from DatiHardware alone. DatiSoftware's CodiceHD is not
        ' consulted in this method.
        newFileSystemNameBuffer = objReader(0)
        objReader.Close()

        CodSbloccoInse = newFileSystemNameBuffer


        ' Each digit and then "-" is replaced in turn. A replacement text holding a digit handled
        ' further down is replaced again.
        CodSbloccoInse = Replace(CodSbloccoInse, "0", codice0A)
        CodSbloccoInse = Replace(CodSbloccoInse, "1", codice0B)
        CodSbloccoInse = Replace(CodSbloccoInse, "2", codice0C)
        CodSbloccoInse = Replace(CodSbloccoInse, "3", codice0D)
        CodSbloccoInse = Replace(CodSbloccoInse, "4", codice0E)
        CodSbloccoInse = Replace(CodSbloccoInse, "5", codice0F)
        CodSbloccoInse = Replace(CodSbloccoInse, "6", codice0G)
        CodSbloccoInse = Replace(CodSbloccoInse, "7", codice0H)
        CodSbloccoInse = Replace(CodSbloccoInse, "8", codice0I)
        CodSbloccoInse = Replace(CodSbloccoInse, "9", codice0L)
        CodSbloccoInse = Replace(CodSbloccoInse, "-", codice0M)


        ' Here an empty stored code is compared as nine zeros, while controlloSecutityDEMO applies
        ' that rule to "0".
        If CodSblocco = "" Then CodSblocco = "000000000"

        ' A mismatch leaves ToolStripMenuItem57 enabled for entering a code. A match disables it
        ' and calls Principale.controlloRinnovo while the connection is still open.
        If CodSbloccoInse <> CodSblocco Then
            'il DB non è ancora sbloccato
            Principale.ToolStripMenuItem57.Enabled = True

        Else
            'il DB è sbloccato
            Principale.ToolStripMenuItem57.Enabled = False
            Principale.controlloRinnovo()
        End If


        ' The connection is closed only after controlloRinnovo returns.
        If objConnection.State = ConnectionState.Open Then objConnection.Close()

        Exit Sub


ErrorHandler:
        ' Err.Number is non-zero only when a jump came from an error.
        If Err.Number <> 0 Then
            'Errore non gestito
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & Chr(13) & Chr(10) & _
                   "Contattare il Fornitore del Software per segnalare l'errore.")

            Dim ErrorLogFile As String
            ErrorLogFile = Application.StartupPath & "\Error.log"

            File.AppendAllText(ErrorLogFile, Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & _
                               " - Error Number: " & Err.Number & " Line:" & Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & Chr(13) & Chr(10))
        End If


    End Sub

End Class
