Namespace My

    Partial Friend Class MyApplication

        'Controlli di avvio, prima che Principale si apra: se rifiutano chiudono ImportDB, e il programma termina
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            Dim impostazioni = ConfigurationManager.AppSettings
            ' Principale's text boxes carry the settings that the other forms read: the database
            ' file beside the executable, then the remote values from AppSettings, all set before
            ' the checks run.
            Principale.TextBox5.Text = Windows.Forms.Application.StartupPath & "\Database.mdb"
            Principale.TextBoxiSystem.Text = impostazioni("iSystem")
            Principale.TextBoxiIndirizzo.Text = impostazioni("iIndirizzo")
            Principale.TextBoxiDatabase.Text = impostazioni("iDatabase")
            Principale.TextBoxiUser.Text = impostazioni("iUser")
            Principale.TextBoxiPassword.Text = impostazioni("iPassword")
            Dim controlli As New ImportDB
            controlli.controlloIMPORT()
            ' Only the disposed state of ImportDB tells the outcome, and it is read once
            ' controlloIMPORT has returned.
            e.Cancel = controlli.IsDisposed
        End Sub
    End Class
End Namespace
