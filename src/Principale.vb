Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Data.OleDb
Partial Public Class Principale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Running version as a seven-digit number, for example major 7, minor 0, build 3 gives 1000000
    ''' + 1000 + 0 + 3 = 1001003. CercaAGG compares it with the first line of V.txt, and
    ''' ControlloNumeroV compares it with the shared TABNumeroV row.
    ''' </summary>
    Private NumeroV As Integer
    ''' <summary>
    ''' Set to 1 by ControlloMySql when MySql.Data.dll is missing and no connection is reported, so
    ''' the download could not be started.
    ''' </summary>
    Private controlloMySqlN As Integer
    ''' <summary>
    ''' Incremental update number recorded in AggiornamentiV row ID=1. It is read at load and raised
    ''' by MODVaggDB once an update has been started.
    ''' </summary>
    Private NumeroVagg As Integer
    ''' <summary>
    ''' Value read from row ID=0 of TABNumeroAssistenza, which is seeded to 1000000 when that table
    ''' is first created.
    ''' </summary>
    Private NumeroAssistenza As Integer
    ''' <summary>
    ''' Form-wide connection to the database path in TextBox5, opened and closed inside each method
    ''' that uses it. The Tab... table checks build their own local connections instead.
    ''' </summary>
    Private objConnection As OleDbConnection
    ''' <summary>
    ''' Folder that holds the database file. It is filled in Principale_Shown and used by
    ''' EsportaPics to find the Item images folder.
    ''' </summary>
    Public PercorsoDati As String
    ''' <summary>
    ''' Raw flags returned by InternetGetConnectedState in the last ConnessioneInternet call.
    ''' </summary>
    Private StatoInternet As Integer
    ''' <summary>
    ''' Result of the last ConnessioneInternet call. It decides whether the background downloads and
    ''' the incremental update may start.
    ''' </summary>
    Private Connessione As Boolean
    ''' <summary>
    ''' 1 when ProvaInternet found the test host reachable, 0 otherwise. Principale_Shown runs the
    ''' update checks and the remote assistance lookup only when it is 1.
    ''' </summary>
    Private InternetCheck As Integer

    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextBoxInternetCheck As System.Windows.Forms.TextBox
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents AggiornamentoSoftwareToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    ''' <summary>
    ''' Shared by both background downloads, which are chained rather than run together because one
    ''' WebClient handles only one transfer at a time.
    ''' </summary>
    Public WithEvents ClientScaricamenti As System.Net.WebClient
    Public OneSave As Integer

    ''' <summary>
    ''' Win32 call that fills lpdwFlags with connection flags and returns whether a connection is
    ''' configured; dwReserved must be 0.
    ''' </summary>
    Private Declare Function InternetGetConnectedState Lib "wininet.dll" (ByRef lpdwFlags As Integer, ByVal dwReserved As Integer) As Boolean

    ''' <summary>
    ''' The table checks run before the AggiornamentiV read because that query fails if the table is
    ''' missing. The internet probe runs before the download checks, and the menus are enabled only
    ''' if every earlier step returned without an exception.
    ''' </summary>
    Private Sub Principale_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'TextBox5 e le impostazioni vengono dai controlli di avvio (My.Application Startup)
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        ClientScaricamenti = New WebClient()
        'Versione nella forma di 7 cifre che CercaAGG mostra: 6.1.05 diventa 1000105
        Dim versione As Version = GetType(Principale).Assembly.GetName().Version
        ' Major is reduced by 6 before weighting, so CercaAGG can rebuild it as 6 plus the fourth
        ' digit. Minor must stay below 10 and build below 100, or the digits overlap: minor 10
        ' would add 1000, the same as one more major.
        NumeroV = 1000000 + (versione.Major - 6) * 1000 + versione.Minor * 100 + versione.Build

        TabNumeroAssistenza()
        TabAGG()
        TabAGGxAGG()
        TabNumeroV()
        Tab19ModuloMOD2()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim cmd As OleDbCommand = New OleDbCommand("SELECT Numero FROM AggiornamentiV WHERE ID=1", objConnection)
        ' A missing row gives Nothing, which converts to 0 in NumeroVagg.
        NumeroVagg = cmd.ExecuteScalar
        If objConnection.State = ConnectionState.Open Then objConnection.Close()
        ProvaInternet()
        ControlloSfondo()
        ControlloMySql()
        ' While MySql.Data.dll is downloading, the mysqldump check is left to
        ' BackgroundWorker1_RunWorkerCompleted so the shared WebClient is never used twice at
        ' once.
        If Not BackgroundWorker1.IsBusy Then ControlloMysqldump()

        GestioneToolStripMenuItem.Enabled = True
        SituazioneUfficioToolStripMenuItem.Enabled = True
        SituazionePraricheToolStripMenuItem.Enabled = True
        TrasferimentoFileToolStripMenuItem.Enabled = True
        DatiInterniToolStripMenuItem.Enabled = True
        ToolStripMenuItem46.Enabled = True
        ToolStripMenuItem54.Enabled = True
    End Sub

    Private Sub EsportaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EsportaToolStripMenuItem.Click
        ' Default form instance: repeated clicks reuse and show again the same Backup window
        ' inside this MDI parent.
        Backup.MdiParent = Me
        Backup.Show()
    End Sub

    Private Sub ImportaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaToolStripMenuItem.Click
        ImportDB.MdiParent = Me
        ImportDB.Show()
    End Sub

    Private Sub ToolStripMenuItem52_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem52.Click
        RiattivaUtente.MdiParent = Me
        RiattivaUtente.Show()
    End Sub

    Private Sub ToolStripMenuItem57_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem57.Click
        ' A fresh ImportDB instance, separate from the default instance shown by
        ' ImportaToolStripMenuItem, is created only to call sblocco and is never shown.
        Dim controlli As New ImportDB
        controlli.sblocco()
    End Sub

    'Il DataBase risulta sbloccato
    Public Sub controlloRinnovo()
        TextBoxDEMO.Text = "0"
    End Sub

    ''' <summary>
    ''' Relies on PercorsoDati, which stays empty until Principale_Shown sets it.
    ''' </summary>
    Public Sub EsportaPics()
        If MsgBox("Esportare anche la cartella immagini prodotti?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            If Not Directory.Exists(PercorsoDati & "\Item") Then
                MsgBox("Impossibile trovare la cartella immagini" & vbCrLf & PercorsoDati & "\Item", MsgBoxStyle.Critical)
            ElseIf FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                ' The Item folder is recreated under the chosen folder, overwriting files with the
                ' same names.
                My.Computer.FileSystem.CopyDirectory(PercorsoDati & "\Item", FolderBrowserDialog1.SelectedPath & "\Item", True)
                MsgBox("Esportazione delle immagini completata.", MsgBoxStyle.Information)
            Else
                MsgBox("Operazione Annullata!" & Chr(13) & "Le immagini non sono state esportate.", MsgBoxStyle.Information)
            End If
        End If
    End Sub

    Private Sub AssistenzaRemota()
        ' Any exception here leaves this method and reaches Principale_Shown, which calls it only
        ' when InternetCheck is 1.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim cmd As OleDbCommand = New OleDbCommand("SELECT NumeroAssistenza FROM TABNumeroAssistenza WHERE ID=0", objConnection)
        NumeroAssistenza = cmd.ExecuteScalar
        If objConnection.State = ConnectionState.Open Then objConnection.Close()
    End Sub

#Region "Controllo e Creazione Tabelle nuove"
    ''' <summary>
    ''' Every Tab... check follows the same pattern. If counting the table's rows succeeds, the
    ''' table exists; any exception is taken to mean it is missing, and the Catch block creates and
    ''' seeds it. An exception inside the Catch block is not handled and leaves the method.
    ''' </summary>
    Private Sub TabNumeroAssistenza()
        Dim objconnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim query As String

        Try
            If objconnection.State = ConnectionState.Closed Then
                objconnection.Open()
            End If
            ' The count itself is discarded; only whether the query throws matters.
            query = "SELECT count(*) FROM TABNumeroAssistenza"
            Dim cmd As OleDbCommand = New OleDbCommand(query, objconnection)

            Dim dataReader As OleDbDataReader = cmd.ExecuteReader
            dataReader.Read()
            Dim NumeroRighe = dataReader(0)

            'Chiudo Dataread e connessione
            dataReader.Close()
            If objconnection.State = ConnectionState.Open Then
                objconnection.Close()
            End If
        Catch ex As Exception
            'Creo la tabella Numero Assistenza
            If objconnection.State = ConnectionState.Closed Then
                objconnection.Open()
            End If

            query = "create table TABNumeroAssistenza (ID int primary key, NumeroAssistenza int)"
            Dim voidQuery As OleDbCommand = New OleDbCommand(query, objconnection)
            voidQuery.ExecuteScalar()

            ' Seed row ID=0, which AssistenzaRemota reads.
            query = "INSERT INTO TABNumeroAssistenza (ID,NumeroAssistenza) VALUES (0,1000000)"
            voidQuery = New OleDbCommand(query, objconnection)
            voidQuery.ExecuteScalar()

            If objconnection.State = ConnectionState.Open Then
                objconnection.Close()
            End If

        End Try
    End Sub
    Private Sub TabAGG()
        Dim objconnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim query As String

        Try
            If objconnection.State = ConnectionState.Closed Then
                objconnection.Open()
            End If
            query = "SELECT count(*) FROM TABAGG"
            Dim cmd As OleDbCommand = New OleDbCommand(query, objconnection)

            Dim dataReader As OleDbDataReader = cmd.ExecuteReader
            dataReader.Read()
            Dim NumeroRighe = dataReader(0)

            'Chiudo Dataread e connessione
            dataReader.Close()
            If objconnection.State = ConnectionState.Open Then
                objconnection.Close()
            End If
        Catch ex As Exception
            'Creo la tabella di Update
            If objconnection.State = ConnectionState.Closed Then
                objconnection.Open()
            End If

            ' MEMO holds URL text of any length; Nome is capped at 255 characters.
            query = "create table TABAGG (ID int primary key ,URL MEMO, Nome text(255))"
            Dim voidQuery As OleDbCommand = New OleDbCommand(query, objconnection)
            voidQuery.ExecuteScalar()

            ' Seeds row 0 with the installer download address and the product name.
            query = "INSERT INTO TABAGG (ID,URL ,Nome) VALUES (0,'http://www.vendor.example/public/Software/EvlaLio/TORVALIO%20Uffici%20PA.exe','TORVALIO Uffici PA')"
            voidQuery = New OleDbCommand(query, objconnection)
            voidQuery.ExecuteScalar()

            If objconnection.State = ConnectionState.Open Then
                objconnection.Close()
            End If

        End Try
    End Sub

    Private Sub TabAGGxAGG()
        Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim query As String

        Try
            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If
            query = "SELECT count(*) FROM AggiornamentiV"
            Dim cmd As OleDbCommand = New OleDbCommand(query, objConnection)

            Dim dataReader As OleDbDataReader = cmd.ExecuteReader
            dataReader.Read()
            Dim NumeroRighe = dataReader(0)

            'Chiudo Dataread e connessione
            dataReader.Close()
            If objConnection.State = ConnectionState.Open Then
                objConnection.Close()
            End If
        Catch ex As Exception
            'Creo la tabella Aggiornamenti Versione
            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If

            ' Row ID=1 starts at 0 and is what Principale_Load reads into NumeroVagg, so any
            ' Vagg.txt number above 0 counts as new on the first check.
            query = "create table AggiornamentiV (ID int primary key, Numero int)"
            Dim voidQuery As OleDbCommand = New OleDbCommand(query, objConnection)
            voidQuery.ExecuteScalar()

            query = "INSERT INTO AggiornamentiV (ID,Numero) values (1,0)"
            voidQuery = New OleDbCommand(query, objConnection)
            voidQuery.ExecuteScalar()

            If objConnection.State = ConnectionState.Open Then
                objConnection.Close()
            End If
        End Try
    End Sub
    Private Sub TabNumeroV()
        Dim objconnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim query As String

        Try
            If objconnection.State = ConnectionState.Closed Then
                objconnection.Open()
            End If
            query = "SELECT count(*) FROM TABNumeroV"
            Dim cmd As OleDbCommand = New OleDbCommand(query, objconnection)

            Dim dataReader As OleDbDataReader = cmd.ExecuteReader
            dataReader.Read()
            Dim NumeroRighe = dataReader(0)

            'Chiudo Dataread e connessione
            dataReader.Close()
            If objconnection.State = ConnectionState.Open Then
                objconnection.Close()
            End If
        Catch ex As Exception
            'Creo la tabella Numero Versione
            If objconnection.State = ConnectionState.Closed Then
                objconnection.Open()
            End If

            ' Created empty; ControlloNumeroV inserts row ID=0 on its first run, when the count is
            ' 0.
            query = "create table TABNumeroV (ID int primary key, NumeroV int)"
            Dim voidQuery As OleDbCommand = New OleDbCommand(query, objconnection)
            voidQuery.ExecuteScalar()

            If objconnection.State = ConnectionState.Open Then
                objconnection.Close()
            End If

        End Try
    End Sub
#End Region
#Region "Creazione Tabella per Modulo_MOD2"
    ''' <summary>
    ''' Unlike the other checks, this one expects Table19 to exist and only adds the MOD2 row when
    ''' it is absent. Every error, including a missing Table19, is swallowed.
    ''' </summary>
    Private Sub Tab19ModuloMOD2()
        Dim objconnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Try
            If objconnection.State = ConnectionState.Closed Then
                objconnection.Open()
            End If
            Dim query As String
            query = "SELECT count(*) FROM Table19 WHERE CODICE='MOD2'"
            Dim cmd As OleDbCommand = New OleDbCommand(query, objconnection)
            Dim dataReader As OleDbDataReader = cmd.ExecuteReader
            dataReader.Read()
            Dim NumeroRighe = dataReader(0)
            dataReader.Close()
            If NumeroRighe = 0 Then
                ' Adds one MOD2 row with six empty text fields, so a later lookup of that code
                ' finds a row.
                query = "INSERT INTO Table19 (CODICE,CampoA1,CampoA2,CampoA3,CampoA4,CampoA5,CampoA6) VALUES ('MOD2','','','','','','')"
                Dim voidQuery As OleDbCommand = New OleDbCommand(query, objconnection)
                voidQuery.ExecuteScalar()
            End If
            If objconnection.State = ConnectionState.Open Then
                objconnection.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "Prova di connessione internet"
    ''' <summary>
    ''' Stores the result in three places: the InternetCheck field for Principale_Shown, the menu
    ''' icon taken from ArcImg, and TextBoxInternetCheck as "1" or "0".
    ''' </summary>
    Private Sub ProvaInternet()
        If ConnectionOn() Then
            InternetCheck = 1
            AToolStripMenuItem.Image = ArcImg.PictureBox14.Image
            TextBoxInternetCheck.Text = "1"
        Else
            InternetCheck = 0
            AToolStripMenuItem.Image = ArcImg.PictureBox15.Image
            TextBoxInternetCheck.Text = "0"
        End If
    End Sub
    ''' <summary>
    ''' Returns False at once when no network is available. Otherwise it pings the HostProva setting
    ''' and, if the ping gets no reply, sends an HTTP GET to the host root; any exception from
    ''' either attempt returns False.
    ''' </summary>
    Function ConnectionOn() As Boolean
        Dim host As String = ConfigurationManager.AppSettings("HostProva")
        Dim myUri As New Uri("http://" & host & "/")
        Dim myWebRequest As WebRequest = WebRequest.Create(myUri)
        Dim myWebResponse As WebResponse
        If My.Computer.Network.IsAvailable = False Then
            Return False
        Else
            Try
                ' A ping without a reply falls through to the HTTP request. Any response that
                ' GetResponse returns without throwing counts as connected.
                If My.Computer.Network.Ping(host) Then
                    Return True
                Else
                    myWebResponse = myWebRequest.GetResponse()
                    myWebResponse.Close()
                    myWebRequest = Nothing
                    Return True
                End If
            Catch
                myWebRequest = Nothing
                Return False
            End Try
        End If
    End Function
    Private Sub ConnessioneInternet()
        Dim statoConnessione As Integer
        'Collegato via modem (1) o via LAN (2)
        Connessione = InternetGetConnectedState(statoConnessione, 0) And (statoConnessione And 3) <> 0
        StatoInternet = statoConnessione
    End Sub
#End Region
#Region "Controllo e Download MySql.Data.dll nella Folder TORVALIO"
    ''' <summary>
    ''' Starts the download only when the DLL is absent from the startup folder and a connection is
    ''' reported, and never restarts a BackgroundWorker1 that is already running.
    ''' </summary>
    Private Sub ControlloMySql()
        If File.Exists(Application.StartupPath & "\MySql.Data.dll") Then
            'Altrimenti non dovrebbe fare nulla
        Else
            ConnessioneInternet()
            If Connessione Then
                If BackgroundWorker1.IsBusy = False Then
                    BackgroundWorker1.RunWorkerAsync()
                End If
            Else
                If controlloMySqlN = 0 Then
                    controlloMySqlN = 1
                End If
            End If
        End If
    End Sub
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        'Metodo asincrono scarica MySql.Data.dll
        Call download1()
    End Sub
    Private Sub download1()
        Dim sURL As String
        ' Runs on the worker thread. DownloadFile blocks until the file is written, and an
        ' exception ends the work and reaches RunWorkerCompleted through e.Error.
        sURL = ConfigurationManager.AppSettings("SitoFornitore") & "/public/Software/MySql.Data.dll"
        ClientScaricamenti.DownloadFile(sURL, Application.StartupPath & "\MySql.Data.dll")
    End Sub
#End Region
#Region "Controlla se esiste lo Sfondo"
    ''' <summary>
    ''' On Error GoTo sends any failure to L0, and the normal path also falls through to L0. The
    ''' shared connection is therefore closed either way, and the error branch runs only when
    ''' Err.Number is set.
    ''' </summary>
    Private Sub ControlloSfondo()
        Dim Query As String
        On Error GoTo L0
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Query = "SELECT count(*) FROM Table19 WHERE CODICE='Sfondo'" 'Conta le righe dello Sfondo nel DB
        Dim cmd As OleDbCommand = New OleDbCommand(Query, objConnection)

        Dim dataReader As OleDbDataReader = cmd.ExecuteReader
        dataReader.Read()
        Dim NumeroRighe = dataReader(0) 'Mi salvo il numero di righe
        dataReader.Close()
        ' With no 'Sfondo' row, the built-in background from ArcImg.PictureBox8 is used.
        If NumeroRighe > 0 Then
            Query = "SELECT CampoA1,CampoA2 FROM Table19 WHERE CODICE='Sfondo'"
            Dim cmd1 As OleDbCommand = New OleDbCommand(Query, objConnection)

            Dim dataReader1 As OleDbDataReader = cmd1.ExecuteReader
            dataReader1.Read()
            ' CampoA1 is either SfondoBase or any other value, which selects a custom image.
            ' CampoA2 holds that image's extension, so jpg selects Sfondo.jpg in the startup
            ' folder.
            Dim Valore As String = dataReader1(0)
            Dim Estensione As String = dataReader1(1)
            dataReader1.Close()
            If Valore = "SfondoBase" Then
                Me.BackgroundImage = ArcImg.PictureBox8.Image
            Else
                If File.Exists(Application.StartupPath & "\Sfondo." & Estensione) Then
                    ' Loaded into ArcImg.PictureBox9 and then assigned, so the form shows that
                    ' PictureBox's image. A missing file falls back to the built-in one.
                    ArcImg.PictureBox9.Load(Path.Combine(Application.StartupPath, "Sfondo." & Estensione))
                    Me.BackgroundImage = ArcImg.PictureBox9.Image
                Else
                    Me.BackgroundImage = ArcImg.PictureBox8.Image
                End If
            End If
        Else
            Me.BackgroundImage = ArcImg.PictureBox8.Image
        End If
L0:
        If objConnection.State = ConnectionState.Open Then objConnection.Close()
        If Err.Number <> 0 Then

            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")

            Dim percorso As String = Application.StartupPath & "\Error.log"
            ' Appends one line per error to Error.log beside the executable, with day/month/year,
            ' hour:minute, error number and description.
            File.AppendAllText(percorso, Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - " & " Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        Else

        End If
    End Sub
#End Region
#Region "Download_mysqldump.exe"
    'Un solo scaricamento alla volta su ClientScaricamenti: mysqldump.exe dopo MySql.Data.dll
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' Runs when the DLL download ends, whether it succeeded or threw, so mysqldump is checked
        ' next.
        ControlloMysqldump()
    End Sub
    Private Sub ControlloMysqldump()
        ' Acts only when TextBoxiSystem holds "1". And evaluates both sides, so File.Exists runs
        ' even when the text is not "1".
        If TextBoxiSystem.Text = "1" And Not File.Exists(Application.StartupPath & "\mysqldump.exe") Then
            ConnessioneInternet()
            ' Connessione was refreshed on the line above, so it reflects the current state rather
            ' than the load-time check.
            If Connessione And BackgroundWorker7.IsBusy = False Then
                BackgroundWorker7.RunWorkerAsync()
            End If
        End If
    End Sub
    Private Sub BackgroundWorker7_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker7.DoWork
        'Metodo asincrono scarica File mysqldump.exe
        Call download7()
    End Sub
    Private Sub download7()
        Dim sURL As String
        sURL = ConfigurationManager.AppSettings("SitoFornitore") & "/public/Software/mysqldump.exe"
        ClientScaricamenti.DownloadFile(sURL, Application.StartupPath & "\mysqldump.exe")
    End Sub
#End Region
    ''' <summary>
    ''' Runs once the form is visible, so the message boxes from these checks appear over it.
    ''' CercaAGG or ControlloNumeroV may close the form partway through this sequence.
    ''' </summary>
    Private Sub Principale_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        'Controlli Update
        If InternetCheck = 1 Then
            CercaAGGxAGG()
        End If
        ControlloNumeroV()
        ' Timer1 gets a 1 ms interval, so its Tick fires at the first chance the message loop
        ' gets; Timer2 ticks every 5 seconds.
        Timer1.Interval = 1
        Timer1.Start()
        If InternetCheck = 1 Then
            AssistenzaRemota()
        End If
        ' Directory part of the database path, for example C:\Dati\archivio.mdb gives C:\Dati.
        PercorsoDati = TextBox5.Text.Substring(0, TextBox5.Text.LastIndexOf("\"))
        If InternetCheck = 1 Then
            CercaAGG()
        End If
        Timer2.Interval = 5000
        Timer2.Start()
    End Sub
#Region "Controlla Aggiornamenti Version per Version"
    ''' <summary>
    ''' Reads Vagg.txt as ASCII text and treats its first non-empty line as a number. A value above
    ''' NumeroVagg starts BackgroundWorker2 and is recorded. Download, parse and empty-file errors
    ''' are all swallowed and leave the stored number unchanged.
    ''' </summary>
    Private Sub CercaAGGxAGG()

        ' put the address of the file(page) here (file must be in www.site.xyz/directory/V.txt
        Dim sURL = ConfigurationManager.AppSettings("SitoFornitore") & "/public/Software/Vagg.txt"

        'Creazione e considerare il file TXT una pagina web e scaricarla
        Dim wClient = New WebClient()

        Try
            Dim TestoTxt As String = System.Text.Encoding.ASCII.GetString(wClient.DownloadData(New Uri(sURL))) ' eleggo il contenuto del file come un testo qualunque NON scaricarlo...
            Dim SeparatoreACapo(0) As String
            SeparatoreACapo(0) = vbCrLf
            ' Splitting on CRLF and dropping empty entries makes TestoSplittato(0) the first
            ' non-blank line. A file with LF-only line endings stays as one string.
            Dim TestoSplittato As String() = TestoTxt.Split(SeparatoreACapo, System.StringSplitOptions.RemoveEmptyEntries)

            ' Example: stored 3 and a first line of 4 means an update; an equal or lower number
            ' does nothing.
            If NumeroVagg < Int(TestoSplittato(0)) Then
                ConnessioneInternet()
                If Connessione Then
                    If BackgroundWorker2.IsBusy = False Then
                        BackgroundWorker2.RunWorkerAsync()
                    End If
                    'Registrato solo quando l'aggiornamento parte: altrimenti si riprova al prossimo avvio
                    MODVaggDB(Int(TestoSplittato(0)))
                Else
                    MsgBox("ATTENZIONE!!!" & vbCr & "Impossibile trovare il file Aggiornamenti" & vbCr & "La funzione Aggiornamento sarà inattiva." & vbCr & vbCr & "Per risolvere il problema collegare i pc ad internet e riavviare il software." & vbCr & "oppure contattare il fornitore al numero 0999/123456", MsgBoxStyle.Critical)
                    ' Without a connection, the update menu is disabled for this session and the
                    ' number is not recorded, so the check repeats on the next start.
                    AggiornamentoSoftwareToolStripMenuItem.Enabled = False
                End If
                Exit Sub
            End If
        Catch ex As Exception
            'Not Connection to Internet
        End Try
    End Sub
    ''' <summary>
    ''' Writes the new number into row ID=1, concatenated into the SQL as an Integer. Errors are
    ''' ignored, so the same update counts as new again on the next start.
    ''' </summary>
    Private Sub MODVaggDB(ByVal NewNumV As Integer)
        Try
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Dim Query = "UPDATE AggiornamentiV SET Numero=" & NewNumV & " WHERE ID=1" 'Aggiorna il valore emnte
            Dim cmd As OleDbCommand = New OleDbCommand(Query, objConnection)
            cmd.ExecuteScalar()
            If objConnection.State = ConnectionState.Open Then objConnection.Close()
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "Controlla Aggiornamento Software a PAGAMENTO"
    ''' <summary>
    ''' Same download-and-compare as CercaAGGxAGG, but with V.txt against NumeroV, and the user is
    ''' asked before AutoAGG runs.
    ''' </summary>
    Private Sub CercaAGG()


        'Salvo in una varibile l'indirizzo del file TXT da cercare in rete
        Dim sURL = ConfigurationManager.AppSettings("SitoFornitore") & "/public/Software/EvlaLio/V.txt"

        'Creazione e considerare il file TXT una pagina web e scaricarla
        Dim wClient = New WebClient()

        Try
            Dim TestoTxt As String = System.Text.Encoding.ASCII.GetString(wClient.DownloadData(New Uri(sURL))) ' eleggo il contenuto del file come un testo qualunque NON scaricarlo...
            Dim SeparatoreACapo(0) As String
            SeparatoreACapo(0) = vbCrLf
            Dim TestoSplittato As String() = TestoTxt.Split(SeparatoreACapo, System.StringSplitOptions.RemoveEmptyEntries)

            If NumeroV < Int(TestoSplittato(0)) Then
                ' The dialog rebuilds dotted versions from the seven digits: for 1001003, digit 4
                ' is 1, so major is 6+1=7; digit 5 gives 0 and digits 6 and 7 give 03, shown as
                ' 7.0.03. A first line shorter than seven characters makes Substring throw, which
                ' is swallowed.
                If MsgBox("State utilizzando la versione " & (6 + NumeroV.ToString().Substring(3, 1)) & "." & NumeroV.ToString().Substring(4, 1) & "." & NumeroV.ToString().Substring(5, 2) & " " & vbCrLf & "E' disponibile l'aggiornamento alla versione " & (6 + TestoSplittato(0).Substring(3, 1)) & "." & TestoSplittato(0).Substring(4, 1) & "." & TestoSplittato(0).Substring(5, 2) & " " & vbCrLf & "Si desidera aggiornare il software ora?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    AutoAGG()
                End If
            End If
        Catch ex As Exception
            'Not Connection to Internet
        End Try
    End Sub
    ''' <summary>
    ''' If the updater exists, the database is copied into AutoBackup at most once per month and the
    ''' copy from the same month a year earlier is deleted. The method then starts
    ''' TORVALIOAggiornamenti.exe with the argument "open" and closes this form.
    ''' </summary>
    Private Sub AutoAGG()
        'Se esiste il file effettua l'aggiornamento automatico
        Dim p As String = Application.StartupPath & "/TORVALIOAggiornamenti.exe"
        If System.IO.File.Exists(p) Then
            'Funzione di BackUp del programma
            If System.IO.File.Exists(Application.StartupPath & "\AutoBackup\" & DateTime.Today.Year - 1 & DateTime.Today.Month & ".mdb") Then
                ' Year - 1 is computed before the concatenation, and the month is not zero-padded.
                ' In month 3 the names are the previous year followed by 3 and the current year
                ' followed by 3.
                System.IO.File.Delete(Application.StartupPath & "\AutoBackup\" & DateTime.Today.Year - 1 & DateTime.Today.Month & ".mdb")
            End If
            ' An existing backup for this month is kept unchanged, so a second update in the same
            ' month does not overwrite it.
            If System.IO.File.Exists(Application.StartupPath & "\AutoBackup\" & DateTime.Today.Year & DateTime.Today.Month & ".mdb") Then
            Else
                'Creo la Directory
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\AutoBackup")
                'Copio il tabatabase
                Dim PercorsoDB As String = TextBox5.Text
                System.IO.File.Copy(PercorsoDB, Application.StartupPath & "\AutoBackup\" & DateTime.Today.Year & DateTime.Today.Month & ".mdb", True)
            End If
            'Chiudo tutto
            System.Diagnostics.Process.Start(Application.StartupPath & "/TORVALIOAggiornamenti.exe", "open")
            Me.Close()
        Else
            'Altrimenti segnala la mancanza e di procedere con l'inserimento dei dati manualmente.
            MsgBox("Il supporto per l'aggiornamento automatico non è stato installato.")
        End If
    End Sub
#End Region
#Region "Controlla su tabella Numero Versione nuova se è già stato fatto l'update"
    ''' <summary>
    ''' Row ID=0 of TABNumeroV holds the highest version this method has recorded for the database.
    ''' An empty table gets this client's NumeroV. A higher stored value means this copy is older,
    ''' so an update is offered; a lower one is raised to NumeroV.
    ''' </summary>
    Private Sub ControlloNumeroV()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim Query As String
        Query = "SELECT count(*) FROM TABNumeroV"
        Dim cmd As OleDbCommand = New OleDbCommand(Query, objConnection)
        Dim dataReader As OleDbDataReader = cmd.ExecuteReader
        dataReader.Read()
        Dim tnumero = dataReader(0)
        dataReader.Close()
        If tnumero = 0 Then
            ' First record, written with this client's own version.
            Query = "INSERT INTO TABNumeroV (ID,NumeroV ) VALUES (0," & NumeroV & ")" 'Inserisco il dato nel DB
            Dim voidQuery As OleDbCommand = New OleDbCommand(Query, objConnection)
            voidQuery.ExecuteScalar()
        Else
            Query = "SELECT NumeroV FROM TABNumeroV WHERE ID=0"
            Dim cmd1 As OleDbCommand = New OleDbCommand(Query, objConnection)
            Dim dataReader1 As OleDbDataReader = cmd1.ExecuteReader
            dataReader1.Read()
            Dim Vp = dataReader1(0)
            dataReader1.Close()
            ' Example: stored 1001003 and local 1000105, so this client is behind and is asked to
            ' update.
            If Vp > NumeroV Then
                If MsgBox("ATTENZIONE!!!" & vbCr & "Si consiglia di aggiornare la versione del software prima di continuare." & vbCr & vbCr & "Aggiornare automaticamente ora?", MsgBoxStyle.YesNo, "Sincronizzazione Agfgionramenti per uso di rete") = MsgBoxResult.Yes Then
                    'Controllo e aggiorno in automatico
                    'Se esiste il file effettua l'aggiornamento automatico
                    Dim p As String = Application.StartupPath & "/TORVALIOAggiornamenti.exe"
                    ' Same backup and launch steps as AutoAGG.
                    If System.IO.File.Exists(p) Then
                        'Funzione di BackUp del programma
                        If System.IO.File.Exists(Application.StartupPath & "\AutoBackup\" & DateTime.Today.Year - 1 & DateTime.Today.Month & ".mdb") Then
                            System.IO.File.Delete(Application.StartupPath & "\AutoBackup\" & DateTime.Today.Year - 1 & DateTime.Today.Month & ".mdb")
                        End If
                        If System.IO.File.Exists(Application.StartupPath & "\AutoBackup\" & DateTime.Today.Year & DateTime.Today.Month & ".mdb") Then
                        Else
                            'Creo la Directory
                            System.IO.Directory.CreateDirectory(Application.StartupPath & "\AutoBackup")
                            'Copio il tabatabase
                            Dim PercorsoDB As String = TextBox5.Text
                            System.IO.File.Copy(PercorsoDB, Application.StartupPath & "\AutoBackup\" & DateTime.Today.Year & DateTime.Today.Month & ".mdb", True)
                        End If
                        'Chiudo tutto
                        System.Diagnostics.Process.Start(Application.StartupPath & "/TORVALIOAggiornamenti.exe", "open")
                        Me.Close()
                    Else
                        'Altrimenti segnala la mancanza e di procedere con l'inserimento dei dati manualmente.
                        MsgBox("Il supporto per l'aggiornamento automatico non è stato installato." & vbCr & "Procedere manualmente dal sito www.vendor.example")
                    End If
                Else
                    'Non fare nulla
                End If
            ElseIf Vp < NumeroV Then
                'Aggiorna Pc1 col valore di PC2
                Query = "UPDATE TABNumeroV SET NumeroV=" & NumeroV & " WHERE ID=0" 'Aggiorna il valore attuale della versione
                ' Example: stored 1000105 and local 1001003, so the row is raised and clients
                ' still on 1000105 are warned on their next start. Equal values change nothing.
                Dim cmd2 As OleDbCommand = New OleDbCommand(Query, objConnection)
                cmd2.ExecuteScalar()
            End If
        End If
        ' Also reached after Me.Close returns on the update path, so the connection is closed
        ' there too.
        If objConnection.State = ConnectionState.Open Then objConnection.Close()
    End Sub
#End Region

End Class
