Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Threading

''' <summary>
''' Runs EvlaLio in the test process the way its start does (My.Application with Principale as main
''' form), on a thread of its own, and acts on its windows as a user would: reads and answers message
''' boxes, types into forms, presses buttons and menu items, picks files and folders in the dialogs.
''' </summary>
Public NotInheritable Class Programma
    Implements IDisposable

    <DllImport("__Internal")>
    Private Shared Function mono_runtime_set_main_args(ByVal argc As Integer, ByVal argv As String()) As Integer
    End Function

    Public Shared ReadOnly Cartella As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
    Public Shared ReadOnly Database As String = Cartella & "/Database.mdb"
    Private Const Privato As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Private ReadOnly Filo As Thread
    Private Errore As Exception

    Shared Sub New()
        ' The program finds its files through Application.StartupPath, the folder of argv[0]: that is the
        ' folder where the build put EvlaLio.exe, as when a user starts it from there.
        mono_runtime_set_main_args(1, New String() {Cartella & "/EvlaLio.exe"})
    End Sub

    ''' <summary>Starts the program on the database that is in its folder.</summary>
    Public Sub New()
        Filo = New Thread(Sub()
                              Try
                                  NuovoContestoDiSincronizzazione()
                                  EvlaLio.My.MyApplication.Main(New String() {})
                              Catch ex As Exception
                                  Errore = ex
                              End Try
                          End Sub)
        Filo.SetApartmentState(ApartmentState.STA)
        Filo.IsBackground = True
        Filo.Start()
    End Sub

    ' Mono's WindowsFormsSynchronizationContext posts (a BackgroundWorker's RunWorkerCompleted, say) to one
    ' control, made on the first thread that used it. Each start here has a thread of its own, as each start
    ' of the program has a process of its own: the control is made anew on it.
    Private Shared Sub NuovoContestoDiSincronizzazione()
        Dim campo = GetType(WindowsFormsSynchronizationContext).GetField("invoke_control", BindingFlags.NonPublic Or BindingFlags.Static)
        Dim controllo As New Control
        controllo.CreateControl()
        campo.SetValue(Nothing, controllo)
    End Sub

    ''' <summary>A new Database.mdb beside the program, made from src/Database.sql as the build does.</summary>
    Public Shared Sub NuovoDatabase()
        IO.File.Delete(Database)
        Esegui("sqlite3", """" & Database & """", IO.File.ReadAllText(Cartella & "/Database.sql"))
    End Sub

    ''' <summary>
    ''' A new database on which the program has started once on this PC with only the administrator
    ''' (its trial begins today, its start is logged), then given the other users. Each user is
    ''' "Nome,CF,Password,Ruolo,Attivo".
    ''' </summary>
    Public Shared Sub Installa(ByVal amministratore As String, ParamArray ByVal altri As String())
        NuovoDatabase()
        AggiungiUtente(amministratore)
        Using programma As New Programma
            programma.AttendiAvvio()
        End Using
        For Each utente In altri
            AggiungiUtente(utente)
        Next
    End Sub

    Private Shared Sub AggiungiUtente(ByVal utente As String)
        Sql(String.Format("INSERT INTO Utente (Nome,CF,Password,Ruolo,Attivo) VALUES ('{0}','{1}','{2}','{3}','{4}')", utente.Split(","c)))
    End Sub

    ''' <summary>A new empty folder under the temporary folder.</summary>
    Public Shared Function NuovaCartella() As String
        Dim cartella = IO.Path.Combine(IO.Path.GetTempPath(), "evlalio-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(cartella)
        Return cartella
    End Function

    Public Const Amministratore As String = "Mario Rossi,RSSMRA80A01H501U,segreta,Amministratore,SI"

    ''' <summary>
    ''' Gives an App.config setting another value, as a user editing EvlaLio.exe.config would, until
    ''' the returned object is disposed.
    ''' </summary>
    Public Shared Function Impostazione(ByVal chiave As String, ByVal valore As String) As IDisposable
        Dim file = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile
        Dim prima = IO.File.ReadAllText(file)
        IO.File.WriteAllText(file, Text.RegularExpressions.Regex.Replace(prima, "(<add key=""" & chiave & """ value="")[^""]*", "${1}" & valore))
        RileggiConfig()
        Return New Ripristino(Sub()
                                  IO.File.WriteAllText(file, prima)
                                  RileggiConfig()
                              End Sub)
    End Function

    ' Mono's RefreshSection does nothing: its configuration system forgets the file it has read instead.
    Private Shared Sub RileggiConfig()
        Dim sistema = GetType(Configuration.ConfigurationManager).GetField("configSystem", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        sistema.GetType().GetField("cfg", Privato).SetValue(sistema, Nothing)
    End Sub

    Private NotInheritable Class Ripristino
        Implements IDisposable
        Private ReadOnly Azione As Action
        Public Sub New(ByVal azione As Action)
            Me.Azione = azione
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Azione()
        End Sub
    End Class

    ''' <summary>Runs SQL on Database.mdb with sqlite3 and gives its output, rows separated by "/".</summary>
    Public Shared Function Sql(ByVal query As String) As String
        Return Esegui("sqlite3", "-separator ""|"" """ & Database & """", query).Trim().Replace(vbLf, "/")
    End Function

    ''' <summary>Runs SQL on the MySQL server named by App.config and gives its output.</summary>
    Public Shared Function MySql(ByVal query As String) As String
        Dim s = Configuration.ConfigurationManager.AppSettings
        Return Esegui("mysql", "-N -B -h " & s("iIndirizzo") & " -u " & s("iUser") & " -p" & s("iPassword") & " " & s("iDatabase"), query).Trim().Replace(vbLf, "/")
    End Function

    Public Shared Function Esegui(ByVal programma As String, ByVal argomenti As String, Optional ByVal ingresso As String = Nothing) As String
        Dim info As New ProcessStartInfo(programma, argomenti) With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using processo = Process.Start(info)
            If ingresso IsNot Nothing Then processo.StandardInput.Write(ingresso)
            processo.StandardInput.Close()
            Dim uscita = processo.StandardOutput.ReadToEnd()
            Dim errori = processo.StandardError.ReadToEnd()
            processo.WaitForExit()
            If processo.ExitCode <> 0 Then Throw New InvalidOperationException(programma & ": " & errori)
            Return uscita
        End Using
    End Function

    Public ReadOnly Property Terminato As Boolean
        Get
            Return Not Filo.IsAlive
        End Get
    End Property

    ''' <summary>Waits for the program's end, and checks that it ended cleanly: Main returned without an exception.</summary>
    Public Sub AttendiFine()
        Attendi(Function() Terminato, "la fine del programma")
        Assert.Null(Errore)
    End Sub

    Public Shared Function Attendi(Of T)(ByVal valore As Func(Of T), ByVal cosa As String, Optional ByVal secondi As Integer = 30) As T
        Dim limite = DateTime.Now.AddSeconds(secondi)
        Do
            Dim risultato = valore()
            If risultato IsNot Nothing AndAlso Not risultato.Equals(False) Then Return risultato
            If DateTime.Now > limite Then
                Throw New TimeoutException("Atteso: " & cosa & "; aperte: " & String.Join(", ", Finestre().Select(Function(f) f.GetType().Name & " " & f.Text & If(f.Visible, "", " (nascosta)"))))
            End If
            Thread.Sleep(50)
        Loop
    End Function

    Public Shared Function Finestre() As Form()
        Do
            Try
                Return Application.OpenForms.Cast(Of Form)().Where(Function(f) Not f.IsDisposed).ToArray()
            Catch ex As InvalidOperationException
            End Try
        Loop
    End Function

    ''' <summary>Waits for the visible form of this type and gives it.</summary>
    Public Function Finestra(Of T As Form)() As T
        Return Attendi(Function() Finestre().OfType(Of T)().FirstOrDefault(Function(f) f.Visible), GetType(T).Name)
    End Function

    Public ReadOnly Property Principale As EvlaLio.Principale
        Get
            Return Finestra(Of EvlaLio.Principale)()
        End Get
    End Property

    ''' <summary>Waits until the program is past its start: Shown has run, and it starts Timer2 last.</summary>
    Public Sub AttendiAvvio()
        Dim p = Principale
        Attendi(Function() p.Timer2.Enabled, "la fine dell'avvio")
    End Sub

    Private Function Avviso() As Form
        Return Attendi(Function() Finestre().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible), "un messaggio")
    End Function

    ''' <summary>Answers the message box that is open with the button of this text ("OK", "Yes", "No"), and gives the message.</summary>
    Public Function Rispondi(ByVal bottone As String) As String
        Dim box = Avviso()
        Dim testo = CStr(box.GetType().GetField("msgbox_text", Privato).GetValue(box))
        Premi(box.Controls.OfType(Of Button)().Single(Function(b) b.Text = bottone))
        Attendi(Function() box.IsDisposed OrElse Not box.Visible, "la chiusura del messaggio")
        Return testo
    End Function

    ''' <summary>Answers InputBox: types the text and presses OK.</summary>
    Public Sub RispondiInput(ByVal testo As String)
        Dim box = Attendi(Function() Finestre().FirstOrDefault(Function(f) f.Visible AndAlso f.Controls.OfType(Of TextBox)().Any() AndAlso f.Controls.OfType(Of Button)().Any(Function(b) b.Text = "Cancel") AndAlso f.GetType() Is GetType(Form)), "la richiesta di un testo")
        Scrivi(box.Controls.OfType(Of TextBox)().Single(), testo)
        Premi(box.Controls.OfType(Of Button)().Single(Function(b) b.Text = "OK"))
        Attendi(Function() box.IsDisposed OrElse Not box.Visible, "la chiusura della richiesta")
    End Sub

    Public Shared Sub Scrivi(ByVal campo As Control, ByVal testo As String)
        campo.Invoke(Sub() campo.Text = testo)
    End Sub

    ''' <summary>Presses a button without waiting for what it does, as a click does.</summary>
    Public Shared Sub Premi(ByVal bottone As Button)
        Attendi(Function() bottone.Enabled, "il bottone " & bottone.Text & " attivo")
        bottone.BeginInvoke(New MethodInvoker(AddressOf bottone.PerformClick))
    End Sub

    ''' <summary>Chooses a menu item that the user can reach: enabled, and shown, with its menu enabled.</summary>
    Public Sub Menu(ByVal voce As ToolStripMenuItem)
        Dim p = Principale
        Dim catena = voce
        Do While catena IsNot Nothing
            If Not catena.Enabled OrElse Not catena.Available Then Throw New InvalidOperationException("La voce " & catena.Text & " non si può scegliere")
            catena = TryCast(catena.OwnerItem, ToolStripMenuItem)
        Loop
        p.BeginInvoke(New MethodInvoker(AddressOf voce.PerformClick))
    End Sub

    Private Shared Function Campo(Of T)(ByVal oggetto As Object, ByVal nome As String, Optional ByVal tipo As Type = Nothing) As T
        Return CType((If(tipo, oggetto.GetType())).GetField(nome, Privato).GetValue(oggetto), T)
    End Function

    ''' <summary>Picks a file in the open-file dialog that is shown: types its path and presses Open.</summary>
    Public Sub ScegliFile(ByVal dialogo As FileDialog, ByVal percorso As String)
        Dim finestra = Campo(Of Form)(dialogo, "form", GetType(FileDialog))
        Attendi(Function() finestra.Visible, "la scelta di un file")
        Scrivi(Campo(Of ComboBox)(dialogo, "fileNameComboBox", GetType(FileDialog)), percorso)
        Premi(Campo(Of Button)(dialogo, "openSaveButton", GetType(FileDialog)))
        Attendi(Function() Not finestra.Visible, "la chiusura della scelta del file")
    End Sub

    Public Sub AnnullaFile(ByVal dialogo As FileDialog)
        Dim finestra = Campo(Of Form)(dialogo, "form", GetType(FileDialog))
        Attendi(Function() finestra.Visible, "la scelta di un file")
        Premi(Campo(Of Button)(dialogo, "cancelButton", GetType(FileDialog)))
        Attendi(Function() Not finestra.Visible, "la chiusura della scelta del file")
    End Sub

    ''' <summary>Picks a folder in the folder dialog that is shown (Nothing presses Cancel).</summary>
    Public Sub ScegliCartella(ByVal dialogo As FolderBrowserDialog, ByVal percorso As String)
        Dim finestra = Campo(Of Form)(dialogo, "form", GetType(CommonDialog))
        Attendi(Function() finestra.Visible, "la scelta di una cartella")
        If percorso Is Nothing Then
            Premi(Campo(Of Button)(dialogo, "cancelButton"))
        Else
            ' What selecting the folder in the tree does: the dialog takes its path, then OK.
            finestra.Invoke(Sub() GetType(FolderBrowserDialog).GetField("selectedPath", Privato).SetValue(dialogo, percorso))
            finestra.BeginInvoke(New MethodInvoker(Sub() GetType(FolderBrowserDialog).GetMethod("OnClickOKButton", Privato).Invoke(dialogo, {Nothing, EventArgs.Empty})))
        End If
        Attendi(Function() Not finestra.Visible, "la chiusura della scelta della cartella")
    End Sub

    ''' <summary>Closes whatever the program has open and waits for it to end.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dim aperte = Finestre()
        If aperte.Length > 0 AndAlso Filo.IsAlive Then
            Try
                aperte(0).BeginInvoke(New MethodInvoker(AddressOf Application.Exit))
            Catch ex As Exception
            End Try
        End If
        Filo.Join(20000)
    End Sub
End Class
