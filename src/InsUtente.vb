Imports System.Data.OleDb

Public Class InsUtente

    ''' <summary>
    ''' Saves the first administrator and makes it the current user of Principale. Nome and Password
    ''' are required.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Nome is checked after trimming but the password is not, so the password is stored
        ' exactly as typed.
        If TextBox1.Text.Trim = "" Or TextBox3.Text = "" Then
            MsgBox("Inserire il Nome e la Password dell'Utente Amministratore.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Ruolo and Attivo are fixed in the SQL, so the row is always an active administrator; the
        ' three ? marks are bound in the order of the AddWithValue calls below.
        Dim cmd As OleDbCommand = New OleDbCommand("INSERT INTO Utente (Nome,CF,Password,Ruolo,Attivo) VALUES (?,?,?,'Amministratore','SI')", objConnection)
        cmd.Parameters.AddWithValue("?", TextBox1.Text.Trim)
        cmd.Parameters.AddWithValue("?", TextBox2.Text.Trim)
        cmd.Parameters.AddWithValue("?", TextBox3.Text)
        cmd.ExecuteScalar()
        ' The largest ID is taken as the one of the row just inserted, and it becomes Principale's
        ' current user ID together with the trimmed name and CF.
        Dim cmdID As OleDbCommand = New OleDbCommand("SELECT max(ID) FROM Utente", objConnection)
        Principale.TextBoxID.Text = cmdID.ExecuteScalar.ToString
        Principale.TextBox6.Text = TextBox1.Text.Trim
        Principale.TextBox4.Text = TextBox2.Text.Trim
        If objConnection.State = ConnectionState.Open Then objConnection.Close()
        Me.Close()
    End Sub
End Class
