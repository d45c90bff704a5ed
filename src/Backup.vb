''' <summary>
''' Backs up the application's data into a folder the user picks. When the main form's system field
''' is "1", it first asks for confirmation. It then runs mysqldump beside the executable to export a
''' remote MySQL database to a timestamped .sql file, and copies the local .mdb file next to it. Any
''' other value copies only the .mdb, checks that the copy exists, marks the save on the main form,
''' exports pictures and closes the window. Every connection setting and the local file path are
''' read from text boxes on Principale. Runtime errors in the click handler are shown and appended
''' to Error.log.
''' </summary>
Public Class Backup
    ''' <summary>
    ''' Wraps a value in double quotes and escapes inner quotes with a backslash, so ab"c becomes
    ''' "ab\"c" and stays one command-line argument.
    ''' </summary>
    Private Shared Function QuoteArg(ByVal value As String) As String
        Return Chr(34) & Replace(value, Chr(34), "\" & Chr(34)) & Chr(34)
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Any runtime error jumps to Err_; a normal finish also falls through to that label, where
        ' Err.Number is 0 and the sub just exits.
        On Error GoTo Err_
        Dim str1 As String
        Dim nomeCopia As String
        Dim strCMD As String
        ' Only a folder chosen with OK lets the export go on.
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK And FolderBrowserDialog1.SelectedPath <> "" Then
            ' Only the exact text "1" takes the remote path; any other value, including empty,
            ' takes the local-only copy.
            If Principale.TextBoxiSystem.Text = "1" Then
                Dim response As Integer
                response = MsgBox("L'esportazione dei dati dal server remoto potrebbe richiedere molto tempo. Proseguire?", MsgBoxStyle.YesNo)
                If response = vbYes Then    ' User chose Yes.
                    If System.IO.File.Exists(Application.StartupPath & "\mysqldump.exe") Then
                        ' Timestamp parts are not zero-padded, so month 3, day 5 at 9:07:04
                        ' appends 35974 after the year.
                        strCMD = "--user=" & QuoteArg(Principale.TextBoxiUser.Text) & " --password=" & QuoteArg(Principale.TextBoxiPassword.Text) & " --host=" & QuoteArg(Principale.TextBoxiIndirizzo.Text) & " " & QuoteArg(Principale.TextBoxiDatabase.Text) & " -r " & Chr(34) & FolderBrowserDialog1.SelectedPath & "\Database" & DateTime.Now.Year.ToString & DateTime.Now.Month.ToString & DateTime.Now.Day.ToString & DateTime.Now.Hour.ToString & DateTime.Now.Minute.ToString & DateTime.Now.Second.ToString & ".sql" & Chr(34)
                        ' Runs hidden and waits for the dump tool to exit before the local copy
                        ' starts; only a dump that ends without error counts as saved.
                        Dim dump As Process = Process.Start(New ProcessStartInfo(Application.StartupPath & "\mysqldump.exe", strCMD) With {.WindowStyle = ProcessWindowStyle.Hidden})
                        dump.WaitForExit()
                        If dump.ExitCode = 0 Then
                            ' OneSave = 1 tells the main form that a save has completed.
                            Principale.OneSave = 1
                        Else
                            MsgBox("ATTENZIONE!!!" & Chr(13) & "I dati del server remoto non sono stati esportati.", MsgBoxStyle.Critical)
                        End If
                    Else
                        MsgBox("Impossibile trovare il file" & vbCrLf & Application.StartupPath & "\mysqldump.exe!!!", MsgBoxStyle.Critical)
                    End If
                    ' The name is rebuilt from the clock here, so its seconds can differ from the
                    ' .sql file's name.
                    nomeCopia = "\Database" & DateTime.Now.Year.ToString & DateTime.Now.Month.ToString & DateTime.Now.Day.ToString & DateTime.Now.Hour.ToString & DateTime.Now.Minute.ToString & DateTime.Now.Second.ToString & ".mdb"
                    If System.IO.File.Exists(Principale.TextBox5.Text) = True Then
                        ' File.Copy without overwrite throws if the target already exists, which
                        ' sends control to Err_.
                        System.IO.File.Copy(Principale.TextBox5.Text, FolderBrowserDialog1.SelectedPath & nomeCopia)
                    Else
                        MsgBox("Attenzione il file locale da esportare è stato rimosso!!!", MsgBoxStyle.Critical)
                    End If
                Else    ' User chose No.
                    MsgBox("Operazione Annullata!" & Chr(13) & "I dati non sono stati esportati.", MsgBoxStyle.Information)
                End If
            Else
                str1 = "\Database" & DateTime.Now.Year.ToString & DateTime.Now.Month.ToString & DateTime.Now.Day.ToString & DateTime.Now.Hour.ToString & DateTime.Now.Minute.ToString & DateTime.Now.Second.ToString & ".mdb"
                If System.IO.File.Exists(Principale.TextBox5.Text) = True Then
                    System.IO.File.Copy(Principale.TextBox5.Text, FolderBrowserDialog1.SelectedPath & str1)
                Else
                    MsgBox("Attenzione il file da esportare è stato rimosso!!!", MsgBoxStyle.Critical)
                End If
                ' Checking the destination file confirms the copy before the save is flagged,
                ' pictures are exported and the form closes.
                If System.IO.File.Exists(FolderBrowserDialog1.SelectedPath & str1) = True Then
                    MsgBox("I Dati sono stati copiati nella directory : " & FolderBrowserDialog1.SelectedPath, MsgBoxStyle.Information)
                    Principale.OneSave = 1
                    Principale.EsportaPics()
                    Me.Close()
                Else
                    MsgBox("ATTENZIONE!!!" & Chr(13) & "I Dati non sono stati copiati.", MsgBoxStyle.Critical)
                End If
            End If
        Else
            MsgBox("Operazione Annullata!" & Chr(13) & "I dati non sono stati copiati.", MsgBoxStyle.Information)
        End If
Err_:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            Dim path As String
            path = Application.StartupPath & "\Error.log"
            ' AppendAllText creates the log if it is missing and adds one line per error, showing
            ' day/month/year and hour:minute.
            System.IO.File.AppendAllText(path, DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
            Exit Sub
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Nothing is prepared on load; all work starts from Button1.
    ''' </summary>
    Private Sub Backup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
