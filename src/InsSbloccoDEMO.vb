Imports System.Data.OleDb

Public Class InsSbloccoDEMO

    ''' <summary>
    ''' Asks for the unlock code as soon as the form is shown and stores it in DatiSoftware (ID 0);
    ''' the callers then compare it with the code expected for this PC. An empty answer stores nothing.
    ''' </summary>
    Private Sub InsSbloccoDEMO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim codice As String = InputBox("Inserire il Codice di Sblocco:", "Codice di Sblocco")
        If codice = "" Then Exit Sub
        Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim cmd As OleDbCommand = New OleDbCommand("UPDATE DatiSoftware SET Sblocco=? WHERE ID=0", objConnection)
        cmd.Parameters.AddWithValue("?", codice)
        Dim dat As OleDbDataAdapter = cmd.ExecuteScalar
        If objConnection.State = ConnectionState.Open Then objConnection.Close()
    End Sub
End Class
