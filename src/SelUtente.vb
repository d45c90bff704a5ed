Imports System.Data.OleDb

Public Class SelUtente

    ''' <summary>
    ''' The path is read from Principale when the form is created, so TextBox5 must already be set;
    ''' the connection is opened and closed around each query.
    ''' </summary>
    Private objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' Holds the user IDs in the same order as the ComboBox items, so a SelectedIndex is also an
    ''' index into this list.
    ''' </summary>
    Private ElencoID As New List(Of Object)

    Private Sub SelUtente_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Only active users are listed, so an inactive user cannot log in here.
        Dim cmd As OleDbCommand = New OleDbCommand("SELECT ID,Nome FROM Utente WHERE Attivo='SI'", objConnection)
        Dim rd As OleDbDataReader = cmd.ExecuteReader
        Do While rd.Read()
            ElencoID.Add(rd(0))
            ComboBox1.Items.Add(rd(1).ToString)
        Loop
        rd.Close()
        If objConnection.State = ConnectionState.Open Then objConnection.Close()
    End Sub

    ''' <summary>
    ''' Logs the chosen user in when the password matches: it becomes the current user of Principale,
    ''' and an administrator also gets Riattiva Account, usable while inactive users exist.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If ComboBox1.SelectedIndex < 0 Then
            MsgBox("Selezionare un Utente.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim cmd As OleDbCommand = New OleDbCommand("SELECT CF,Password,Ruolo FROM Utente WHERE ID=?", objConnection)
        cmd.Parameters.AddWithValue("?", ElencoID(ComboBox1.SelectedIndex))
        Dim rd As OleDbDataReader = cmd.ExecuteReader
        rd.Read()
        Dim CF As String = rd(0).ToString
        Dim Password As String = rd(1).ToString
        Dim Ruolo As String = rd(2).ToString
        rd.Close()
        ' The password is compared as typed, without trimming; on a mismatch the connection is
        ' closed before the message and nothing in Principale changes.
        If Password <> TextBox1.Text Then
            If objConnection.State = ConnectionState.Open Then objConnection.Close()
            MsgBox("Password errata!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Principale.TextBox6.Text = ComboBox1.Text
        Principale.TextBox4.Text = CF
        Principale.TextBoxID.Text = ElencoID(ComboBox1.SelectedIndex).ToString
        Principale.ToolStripMenuItem47.Enabled = False
        Principale.ToolStripMenuItem48.Enabled = True
        ' For other roles ToolStripMenuItem52 is not touched here, so its visibility and state
        ' stay as they already were.
        If Ruolo = "Amministratore" Then
            Dim cmdU As OleDbCommand = New OleDbCommand("SELECT count(*) FROM Utente WHERE Attivo='NO'", objConnection)
            Dim rdU As OleDbDataReader = cmdU.ExecuteReader
            rdU.Read()
            Principale.ToolStripMenuItem52.Visible = True
            ' With two inactive users the count is 2 and the item is enabled; with none it is
            ' visible but disabled.
            Principale.ToolStripMenuItem52.Enabled = rdU(0) > 0
            rdU.Close()
        End If
        If objConnection.State = ConnectionState.Open Then objConnection.Close()
        Me.Close()
    End Sub
End Class
