Imports System.Data.OleDb

Public Class InsSbloccoDEMO

    ''' <summary>
    ''' Asks for the unlock code as soon as the form is shown and stores it in DatiSoftware (ID 0);
    ''' the callers then compare it with the code expected for this PC. An empty answer stores nothing.
    ''' It asks when shown, not at Load: at the start Principale is not shown yet, and Mono loads an
    ''' MDI child only once its parent is shown.
    ''' </summary>
    Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
        If value Then Chiedi()
        MyBase.SetVisibleCore(value)
    End Sub

    Private Sub Chiedi()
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
