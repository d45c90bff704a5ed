' Imports a backup into the application by copying an Access .mdb file over the live database and,
' optionally, replacing the product image folder. When the Principale remote flag is "1", it first
' replays a .sql dump into a MySQL server. Button1_Click sets the order: iimporta for the SQL
' dump, then importa for the .mdb, then ImportPics if the user confirms. After a successful copy,
' importa hands control to controlloIMPORT, which runs a chain of post-import checks. Two of those
' checks, controllodataPC and assegnaDatiHardware, share objConnection, and each opens and closes
' it itself. Errors in the On Error routines are shown to the user and appended to Error.log in
' the startup folder.
Option Explicit On

Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.IO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ImportDB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Always points at Database.mdb in the startup folder. The file importa overwrites is instead
    ''' the path held in Principale.TextBox5, so the two are the same file only when TextBox5 names
    ''' this location.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\Database.mdb;Persist Security Info=False")
    Dim codice0A As String = "PX"
    Dim codice0B As String = "RO"
    Dim codice0C As String = "DA"
    Dim codice0D As String = "SU"
    Dim codice0E As String = "NI"
    Dim codice0F As String = "ME"
    Dim codice0G As String = "LO"
    Dim codice0H As String = "TA"
    Dim codice0I As String = "CU"
    Dim codice0L As String = "BI"
    Dim codice0M As String = "GE"
    ''' <summary>
    ''' A field initializer, so it reads TextBox2 once, when the form instance is built, and does
    ''' not follow later edits to that box.
    ''' </summary>
    Dim numtel As String = Principale.TextBox2.Text
    Dim durataDEMO As Integer = 60
    ''' <summary>
    ''' controlloIMPORT runs controllodataPC only when this is 0; with its starting value of 1 that
    ''' check is skipped.
    ''' </summary>
    Dim PRIMO As Integer = 1

    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImportDB))
        Me.Button1 = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.DarkOrange
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button1.Location = New System.Drawing.Point(112, 31)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(159, 64)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "IMPORTA"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button1.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'OpenFileDialog2
        '
        Me.OpenFileDialog2.FileName = "OpenFileDialog2"
        '
        'ImportDB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(379, 110)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.Name = "ImportDB"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Import DataBase"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog

    ''' <summary>
    ''' The handler carries on after importa closes the form, so the image-folder question is still
    ''' asked afterwards.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' "1" selects the two-stage path with the remote SQL import; any other text imports only
        ' the local .mdb.
        If Principale.TextBoxiSystem.Text = "1" Then
            MsgBox("1) Importare il file .sql", MsgBoxStyle.Information)

            iimporta()

            MsgBox("2) Importare il file .mdb", MsgBoxStyle.Information)
            importa()

            If MsgBox("Importare anche la cartella immagini prodotti?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ImportPics()
            End If

        Else

            importa()

            If MsgBox("Importare anche la cartella immagini prodotti?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ImportPics()
            End If
        End If

    End Sub

    Private Sub ImportPics()
        ' Parts are appended without zero padding. For example, month 3, day 7 and 9:05:02 add
        ' "3", "7", "9", "5", "2" after the year, giving a suffix such as "OLD" & year & "37952".
        Dim strDateLine As String = "OLD" & Today.Year.ToString & Today.Month.ToString & Today.Day.ToString & DateTime.Now.Hour.ToString & DateTime.Now.Minute.ToString & DateTime.Now.Second.ToString
        Dim selectedPath As String
        Try
            ' The image root is the TextBox5 path with "\Database.mdb" cut out, so
            ' "X\Database.mdb" gives "X\Item". If TextBox5 lacks that exact text, the Replace
            ' leaves it unchanged.
            If Directory.Exists(Principale.TextBox5.Text.Replace("\Database.mdb", "") & "\Item") Then
                ' The existing Item folder is renamed before the user picks a source, so the copy
                ' below always writes into a new, empty Item folder rather than merging. If the
                ' copy is then skipped, the old folder is put back.
                My.Computer.FileSystem.RenameDirectory(Principale.TextBox5.Text.Replace("\Database.mdb", "") & "\Item", "Item" & strDateLine)
            End If

            ' Cancelling the dialog yields an empty path, which skips both copy branches below and
            ' leads to the restore branch.
            If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then selectedPath = FolderBrowserDialog1.SelectedPath Else selectedPath = ""
            ' Case-sensitive test anywhere in the full path. A folder whose path does not contain
            ' "Item" is copied only after the user confirms.
            If selectedPath.Contains("Item") Then
                ' Copies into the new Item folder, overwriting files of the same name.
                My.Computer.FileSystem.CopyDirectory(selectedPath, Principale.TextBox5.Text.Replace("\Database.mdb", "") & "\Item", True)
            ElseIf selectedPath <> "" Then
                If MsgBox("Attenzione! La cartella selezionata potrebbe non essere corretta. Comtinuare ugualmente?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    My.Computer.FileSystem.CopyDirectory(selectedPath, Principale.TextBox5.Text.Replace("\Database.mdb", "") & "\Item", True)
                End If
            End If
            ' Because the old folder was renamed away, an existing Item folder here means a copy
            ' just took place. Otherwise the renamed folder is moved back under its old name.
            If Directory.Exists(Principale.TextBox5.Text.Replace("\Database.mdb", "") & "\Item") Then
                MsgBox("Importazione delle immagini completata.", MsgBoxStyle.Information)
            Else
                Dim vecchia As String = Principale.TextBox5.Text.Replace("\Database.mdb", "") & "\Item" & strDateLine
                If Directory.Exists(vecchia) Then My.Computer.FileSystem.RenameDirectory(vecchia, "Item")
                MsgBox("Operazione Annullata!" & Chr(13) & "Le immagini non sono state importate.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            ' On an exception, the renamed OLD folder stays under its timestamped name.
            MsgBox("Imp ERROR: " & ex.ToString)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' The dialog's result is ignored. On cancel, FileName keeps its previous value
    ''' ("OpenFileDialog2" at first), so File.Exists alone decides whether the remote steps run.
    ''' </summary>
    Private Sub iimporta()
        Dim FileSelezionato As String
        'Cerco file sql
        OpenFileDialog2.Filter = "File Stxt (*.sql)|*.sql"
        OpenFileDialog2.InitialDirectory = Application.StartupPath
        OpenFileDialog2.Multiselect = False
        OpenFileDialog2.ShowDialog()
        FileSelezionato = OpenFileDialog2.FileName
        If File.Exists(FileSelezionato) Then
            'importo file SQL sul DB su server centrale
            Elimina()
            CREA2()
            Adegua2()
            Importa2(FileSelezionato)

            MsgBox("Importazione Remota Terminata.", MsgBoxStyle.Information)

        Else
            ' This message is also shown when the user simply cancelled the dialog.
            MsgBox("Il file selezionato è stato rimosso.", MsgBoxStyle.Critical)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds each statement from the dump: a line containing "INSERT INTO " and not "`Comuni`"
    ''' starts one, and following lines are appended with no separator until a line contains ";".
    ''' For example, "INSERT INTO `T` VALUES (1," followed by "'a');" becomes "INSERT INTO `T`
    ''' VALUES (1,'a');". All other lines are skipped.
    ''' </summary>
    Private Sub Importa2(ByVal FileSelezionato As String)
        Dim Comando As String = ""
        ' Server, database and credentials are taken from Principale's text boxes at call time,
        ' with a 30-second connect timeout.
        Dim connessione As New MySqlConnection("Data Source=" & Principale.TextBoxiIndirizzo.Text & ";Database=" & Principale.TextBoxiDatabase.Text & ";User=" & Principale.TextBoxiUser.Text & ";Password=" & Principale.TextBoxiPassword.Text & ";Connect Timeout=30;")
        Dim Linea As String
        Dim Legg As StreamReader
        Dim ordine As MySqlCommand
        Dim NonImportati As Integer = 0
        Dim Errore As String = ""


        If File.Exists(FileSelezionato) Then

            Legg = Nothing
            Linea = Nothing
            Legg = New StreamReader(FileSelezionato)
            'leggi la prima riga
            Linea = Legg.ReadLine()
            'Continue to read until you reach end of file
            Do While Not Linea Is Nothing
                If Linea.Contains("INSERT INTO ") And Not Linea.Contains("`Comuni`") Then
                    Comando = Comando & Linea
                    ' A ";" inside a quoted value also ends the statement at that line.
                    Do While Not Linea.Contains(";")
                        Linea = Legg.ReadLine()
                        Comando = Comando & Linea
                    Loop
                    'eseguo il comando
                    If connessione.State = ConnectionState.Closed Then connessione.Open()
                    ordine = New MySqlCommand(Comando, connessione)

                    ' A failing INSERT does not stop the loop: the failures are counted and told
                    ' at the end.
                    Try
                        ordine.ExecuteScalar()
                    Catch ex As Exception
                        NonImportati += 1
                        ' Only the last error text is kept, so the final message shows the count
                        ' of failures but a single reason.
                        Errore = ex.Message
                    End Try
                    If connessione.State = ConnectionState.Open Then connessione.Close()

                End If
                ' Clears the buffer so the next INSERT starts fresh. Lines outside an INSERT never
                ' touch it.
                Comando = ""
                Linea = Legg.ReadLine()
            Loop
            Legg.Close()
        Else
            MsgBox("File non trovato!", MsgBoxStyle.Critical)
        End If

        If NonImportati = 0 Then
            MsgBox("Importazione Terminata.", MsgBoxStyle.Information)
        Else
            MsgBox("ATTENZIONE!!!" & vbCrLf & NonImportati & " comandi non sono stati importati." & vbCrLf & Errore, MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' Overwrites the live local database with a chosen .mdb file after first saving a timestamped
    ''' copy of the current one. It then runs controlloIMPORT and closes the form.
    ''' </summary>
    Private Sub importa()
        On Error GoTo errore

        OpenFileDialog1.InitialDirectory = "C:\"
        OpenFileDialog1.Filter = "Text Files (*.mdb)|*.mdb"


        OpenFileDialog1.ShowDialog()


        ' CheckFileExists is the dialog's setting, not a test of the file, so acceptance rests on
        ' the name containing "Database" or "database". After a cancel, FileName is still
        ' "OpenFileDialog1" at first and falls to the cancelled branch.
        If OpenFileDialog1.CheckFileExists And (OpenFileDialog1.FileName.Contains("Database") Or OpenFileDialog1.FileName.Contains("database")) Then
            If MsgBox("ATTENZIONE !!!" & Chr(13) & "Importando questi dati si sovrascriveranno i dati attualmente in uso." & Chr(13) & "PROCEDERE?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                ' This is a plain string comparison once the separators are made alike, so a
                ' different spelling or case of the same path is not treated as the live database.
                If OpenFileDialog1.FileName.Replace("\", IO.Path.DirectorySeparatorChar) <> Principale.TextBox5.Text.Replace("\", IO.Path.DirectorySeparatorChar) Then

                    If File.Exists(Principale.TextBox5.Text) Then
                        Dim origine As String = Principale.TextBox5.Text
                        Dim destinazione As String = Principale.TextBox5.Text
                        Dim cercato As String = "atabase"
                        ' Replace acts on every "atabase" in the whole path. For example,
                        ' "C:\App\Database.mdb" becomes "C:\App\Database" plus the unpadded time
                        ' digits plus "Import.mdb".
                        Dim sostituto As String = "atabase" & Today.Year & Today.Month & Today.Day & DateTime.Now.Hour & DateTime.Now.Minute & DateTime.Now.Second & "Import"
                        File.Copy(origine, destinazione.Replace(cercato, sostituto), True)
                    End If

                    ' Overwrites the live database named by TextBox5 with the chosen file.
                    File.Copy(OpenFileDialog1.FileName, Principale.TextBox5.Text, True)
                    MsgBox("I dati sono stati importati.", MsgBoxStyle.Information)
                    ' Runs the post-import checks against the newly copied data before the form
                    ' closes.
                    controlloIMPORT()
                Else
                    MsgBox("Il BataDase che si è scelto di importare" & Chr(13) & "è quello attualmente in uso." & Chr(13) & Chr(13) & "Nessuna operazione compiuta.", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            Else
                MsgBox("Operazione annullata!", MsgBoxStyle.Information)
                Me.Close()
                Exit Sub
            End If
        Else
            MsgBox("Operazione Annullata!" & Chr(13) & "I dati non sono stati importati.", MsgBoxStyle.Information)
        End If
        Me.Close()

        Exit Sub

' Shared by every failing step in importa. Erl reports 0 here because the statements carry no VB
' line labels.
errore:
        If Err.Number <> Nothing Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & Chr(13) & Chr(10) & "Contattare il Fornitore del Software per segnalare l'errore.")

            Dim percorso As String = Windows.Forms.Application.StartupPath & "\Error.log"
            File.AppendAllText(percorso, DateTime.Now.Day.ToString() & "/" & DateTime.Now.Month.ToString() & "/" & DateTime.Now.Year.ToString() & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & Chr(13) & Chr(10))
        End If
    End Sub

    ''' <summary>
    ''' Win32 call used by assegnaDatiHardware to read the C: volume serial number. The name strings
    ''' are passed ByVal as preallocated buffers whose sizes are given alongside.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("kernel32.dll")> _
    Friend Shared Function GetVolumeInformation(ByVal lpRootPathName As String, _
                                 ByVal lpVolumeNameBuffer As String, _
                                 ByVal nVolumeNameSize As Integer, _
                                 ByRef lpVolumeSerialNumber As Integer, _
                                 ByRef lpMaximumComponentLength As Integer, _
                                 ByRef lpFileSystemFlags As Integer, _
                                 ByVal lpFileSystemNameBuffer As String, _
                                 ByVal nFileSystemNameSize As Integer) As Boolean
    End Function

    Private Sub ImportDB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Runs the checks in a fixed order. The first error jumps to errore, so the later checks in
    ''' the chain are skipped.
    ''' </summary>
    Friend Sub controlloIMPORT()
        On Error GoTo errore
        ControlloDB()
        assegnaDatiHardware()
        controlloSecutityDEMO()
        controllaSECliente()
        ControlloUtenti()

        If PRIMO = 0 Then
            controllodataPC()
        End If


        Exit Sub

errore:
        If Err.Number <> Nothing Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & Chr(13) & Chr(10) & "Contattare il Fornitore del Software per segnalare l'errore.")

            Dim percorso As String = Windows.Forms.Application.StartupPath & "\Error.log"
            File.AppendAllText(percorso, DateTime.Now.Day.ToString() & "/" & DateTime.Now.Month.ToString() & "/" & DateTime.Now.Year.ToString() & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & Chr(13) & Chr(10))
        End If

    End Sub

    ''' <summary>
    ''' Warns when the newest Data in Operazioni lies after today's date on this computer. With an
    ''' empty table, Read returns False, and reading leggidati(0) raises an error that goes to
    ''' errore, leaving the connection open.
    ''' </summary>
    Private Sub controllodataPC()

        On Error GoTo errore
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim strSqlQuery As String = "SELECT Data,ID FROM Operazioni ORDER BY Data DESC"
        Dim comando As New OleDbCommand(strSqlQuery, objConnection)
        Dim leggidati As OleDbDataReader
        leggidati = comando.ExecuteReader()
        leggidati.Read()
        Dim dataOP As DateTime
        dataOP = leggidati(0)
        Dim IDop As Integer
        IDop = leggidati(1)
        leggidati.Close()
        If dataOP > Today Then
            MsgBox("ATTENZIONE!!!" & Chr(13) & "La data impostata sul computer in uso potrebbe non essere corretta." & Chr(13) & Today & Chr(13) & "Si prega di controllare al fine di evitare errori.", MsgBoxStyle.Exclamation)
        End If
        If objConnection.State = ConnectionState.Open Then objConnection.Close()

        Exit Sub

errore:
        If Err.Number <> Nothing Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & Chr(13) & Chr(10) & "Contattare il Fornitore del Software per segnalare l'errore.")

            Dim percorso As String = Windows.Forms.Application.StartupPath & "\Error.log"
            File.AppendAllText(percorso, DateTime.Now.Day.ToString() & "/" & DateTime.Now.Month.ToString() & "/" & DateTime.Now.Year.ToString() & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & Chr(13) & Chr(10))
        End If
    End Sub

    ''' <summary>
    ''' Stores the C: volume serial in DatiHardware row ID 0, inserting that row when the table is
    ''' empty and updating it otherwise. If rows exist but none has ID 0, the UPDATE changes
    ''' nothing.
    ''' </summary>
    Private Sub assegnaDatiHardware()
        On Error GoTo errore
        Dim SerialNum As Integer
        Dim ret As Integer
        Dim VolName As String = Space$(255)
        Dim FSName As String = Space$(255)

        ' The return value is not checked. If the call fails, SerialNum stays 0 and 0 is what gets
        ' stored.
        ret = GetVolumeInformation("C:\", VolName, 255, SerialNum, Nothing, Nothing, FSName, 255)
        'riempo la tabella DatiHardware sel ID = 0
        Dim strSqlQuery As String
        Dim cmd As OleDbCommand = New OleDbCommand()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        cmd.Connection = objConnection
        Dim ordine As OleDbCommand
        Dim adapter As OleDbDataAdapter
        Dim ordine2 As OleDbCommand
        Dim adapter2 As OleDbDataAdapter
        Dim comando As OleDbCommand
        Dim leggidati As OleDbDataReader
        Dim elements As Integer
        strSqlQuery = "SELECT count(*) FROM DatiHardware"
        comando = New OleDbCommand(strSqlQuery, objConnection)
        leggidati = comando.ExecuteReader()
        leggidati.Read()
        elements = leggidati(0)
        leggidati.Close()
        If elements = 0 Then
            ' The INSERT writes the serial as a quoted text literal, while the UPDATE below writes
            ' it unquoted.
            strSqlQuery = "INSERT INTO DatiHardware (ID,CodiceHD) VALUES (0,'" & SerialNum & "')"
            ordine = New OleDbCommand(strSqlQuery, objConnection)
            adapter = ordine.ExecuteScalar()
        Else
            strSqlQuery = "UPDATE DatiHardware SET CodiceHD=" & SerialNum & " WHERE ID = 0"
            ordine2 = New OleDbCommand(strSqlQuery, objConnection)
            adapter2 = ordine2.ExecuteScalar()
        End If
        ' Closing here hands the connection back closed for the next check in controlloIMPORT.
        If objConnection.State = ConnectionState.Open Then objConnection.Close()

        Exit Sub

errore:
        If Err.Number <> Nothing Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & Chr(13) & Chr(10) & "Contattare il Fornitore del Software per segnalare l'errore.")

            Dim percorso As String = Windows.Forms.Application.StartupPath & "\Error.log"
            File.AppendAllText(percorso, DateTime.Now.Day.ToString() & "/" & DateTime.Now.Month.ToString() & "/" & DateTime.Now.Year.ToString() & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & Chr(13) & Chr(10))
        End If

    End Sub
End Class
