<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Principale
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Principale))
        Me.Label31 = New System.Windows.Forms.Label()
        Me.SERIALC = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TextBoxDEMO = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GestioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatiComuneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.GestioneLANToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.UfficiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PersonaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PraticheToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SituazioneUfficioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SituazionePraricheToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrasferimentoFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatiInterniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpsioniDiStampaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.DatiInterniToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.DatiEmailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.DatiFatttureDDTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MisureToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipoPagamentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArtIvaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AliquoteIvaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.DatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EsportaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ServerClientToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServerRemotoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.AssistenzaRemotaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.SfondoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PredefinitoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PersonalizzaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.AggiornamentoSoftwareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem46 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem47 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem48 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem49 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem50 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ElencoUtentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem51 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem52 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem53 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem54 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem55 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem56 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem57 = New System.Windows.Forms.ToolStripMenuItem()
        Me.InserisciCodiceValiditàToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AttivazioneModuliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.TextBoxInternetCheck = New System.Windows.Forms.TextBox()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.BackgroundWorker7 = New System.ComponentModel.BackgroundWorker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker10 = New System.ComponentModel.BackgroundWorker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.TextBoxiAccount = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.TextBoxiPreventivi = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.TextBoxiScadenzario = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.TextBoxiContabilità = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.TextBoxiMerce = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.TextBoxiAnagrafica = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.TextBoxiSystem = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.TextBoxiPassword = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.TextBoxiUser = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.TextBoxiDatabase = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.TextBoxiIndirizzo = New System.Windows.Forms.TextBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBoxID = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(23, 57)
        Me.Label31.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(65, 17)
        Me.Label31.TabIndex = 102
        Me.Label31.Text = "SERIALC"
        Me.Label31.Visible = False
        '
        'SERIALC
        '
        Me.SERIALC.Location = New System.Drawing.Point(27, 77)
        Me.SERIALC.Margin = New System.Windows.Forms.Padding(4)
        Me.SERIALC.Name = "SERIALC"
        Me.SERIALC.Size = New System.Drawing.Size(132, 22)
        Me.SERIALC.TabIndex = 101
        Me.SERIALC.Visible = False
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(105, 123)
        Me.Label59.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(61, 17)
        Me.Label59.TabIndex = 214
        Me.Label59.Text = "1=Demo"
        Me.Label59.Visible = False
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(23, 123)
        Me.Label43.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(49, 17)
        Me.Label43.TabIndex = 213
        Me.Label43.Text = "DEMO"
        Me.Label43.Visible = False
        '
        'TextBoxDEMO
        '
        Me.TextBoxDEMO.Location = New System.Drawing.Point(83, 119)
        Me.TextBoxDEMO.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxDEMO.Name = "TextBoxDEMO"
        Me.TextBoxDEMO.Size = New System.Drawing.Size(16, 22)
        Me.TextBoxDEMO.TabIndex = 212
        Me.TextBoxDEMO.Text = "0"
        Me.TextBoxDEMO.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(22, 176)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 17)
        Me.Label4.TabIndex = 216
        Me.Label4.Text = "Server"
        Me.Label4.Visible = False
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(26, 196)
        Me.TextBox5.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(132, 22)
        Me.TextBox5.TabIndex = 215
        Me.TextBox5.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AToolStripMenuItem, Me.GestioneToolStripMenuItem, Me.SituazioneUfficioToolStripMenuItem, Me.SituazionePraricheToolStripMenuItem, Me.TrasferimentoFileToolStripMenuItem, Me.DatiInterniToolStripMenuItem, Me.ToolStripMenuItem46, Me.ToolStripMenuItem54})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1409, 35)
        Me.MenuStrip1.TabIndex = 217
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'AToolStripMenuItem
        '
        Me.AToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.AToolStripMenuItem.Image = CType(resources.GetObject("AToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AToolStripMenuItem.Name = "AToolStripMenuItem"
        Me.AToolStripMenuItem.Size = New System.Drawing.Size(38, 31)
        '
        'GestioneToolStripMenuItem
        '
        Me.GestioneToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DatiComuneToolStripMenuItem, Me.ToolStripSeparator3, Me.GestioneLANToolStripMenuItem, Me.ToolStripSeparator4, Me.UfficiToolStripMenuItem, Me.PersonaleToolStripMenuItem, Me.PraticheToolStripMenuItem})
        Me.GestioneToolStripMenuItem.Enabled = False
        Me.GestioneToolStripMenuItem.Image = CType(resources.GetObject("GestioneToolStripMenuItem.Image"), System.Drawing.Image)
        Me.GestioneToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.GestioneToolStripMenuItem.Name = "GestioneToolStripMenuItem"
        Me.GestioneToolStripMenuItem.Size = New System.Drawing.Size(166, 31)
        Me.GestioneToolStripMenuItem.Text = "&Gestione Struttura"
        '
        'DatiComuneToolStripMenuItem
        '
        Me.DatiComuneToolStripMenuItem.Image = CType(resources.GetObject("DatiComuneToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DatiComuneToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DatiComuneToolStripMenuItem.Name = "DatiComuneToolStripMenuItem"
        Me.DatiComuneToolStripMenuItem.Size = New System.Drawing.Size(214, 32)
        Me.DatiComuneToolStripMenuItem.Text = "Dati del Comune"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(211, 6)
        '
        'GestioneLANToolStripMenuItem
        '
        Me.GestioneLANToolStripMenuItem.Enabled = False
        Me.GestioneLANToolStripMenuItem.Image = CType(resources.GetObject("GestioneLANToolStripMenuItem.Image"), System.Drawing.Image)
        Me.GestioneLANToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.GestioneLANToolStripMenuItem.Name = "GestioneLANToolStripMenuItem"
        Me.GestioneLANToolStripMenuItem.Size = New System.Drawing.Size(214, 32)
        Me.GestioneLANToolStripMenuItem.Text = "Gestione LAN"
        Me.GestioneLANToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(211, 6)
        Me.ToolStripSeparator4.Visible = False
        '
        'UfficiToolStripMenuItem
        '
        Me.UfficiToolStripMenuItem.Image = CType(resources.GetObject("UfficiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UfficiToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.UfficiToolStripMenuItem.Name = "UfficiToolStripMenuItem"
        Me.UfficiToolStripMenuItem.Size = New System.Drawing.Size(214, 32)
        Me.UfficiToolStripMenuItem.Text = "Gestione Uffici"
        '
        'PersonaleToolStripMenuItem
        '
        Me.PersonaleToolStripMenuItem.Image = CType(resources.GetObject("PersonaleToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PersonaleToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PersonaleToolStripMenuItem.Name = "PersonaleToolStripMenuItem"
        Me.PersonaleToolStripMenuItem.Size = New System.Drawing.Size(214, 32)
        Me.PersonaleToolStripMenuItem.Text = "Gestione Personale"
        '
        'PraticheToolStripMenuItem
        '
        Me.PraticheToolStripMenuItem.Image = CType(resources.GetObject("PraticheToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PraticheToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PraticheToolStripMenuItem.Name = "PraticheToolStripMenuItem"
        Me.PraticheToolStripMenuItem.Size = New System.Drawing.Size(214, 32)
        Me.PraticheToolStripMenuItem.Text = "Gestione Pratiche"
        '
        'SituazioneUfficioToolStripMenuItem
        '
        Me.SituazioneUfficioToolStripMenuItem.Enabled = False
        Me.SituazioneUfficioToolStripMenuItem.Image = CType(resources.GetObject("SituazioneUfficioToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SituazioneUfficioToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SituazioneUfficioToolStripMenuItem.Name = "SituazioneUfficioToolStripMenuItem"
        Me.SituazioneUfficioToolStripMenuItem.Size = New System.Drawing.Size(164, 31)
        Me.SituazioneUfficioToolStripMenuItem.Text = "&Situazione Ufficio"
        '
        'SituazionePraricheToolStripMenuItem
        '
        Me.SituazionePraricheToolStripMenuItem.Enabled = False
        Me.SituazionePraricheToolStripMenuItem.Image = CType(resources.GetObject("SituazionePraricheToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SituazionePraricheToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SituazionePraricheToolStripMenuItem.Name = "SituazionePraricheToolStripMenuItem"
        Me.SituazionePraricheToolStripMenuItem.Size = New System.Drawing.Size(173, 31)
        Me.SituazionePraricheToolStripMenuItem.Text = "S&ituazione Pratiche"
        '
        'TrasferimentoFileToolStripMenuItem
        '
        Me.TrasferimentoFileToolStripMenuItem.Enabled = False
        Me.TrasferimentoFileToolStripMenuItem.Image = CType(resources.GetObject("TrasferimentoFileToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TrasferimentoFileToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TrasferimentoFileToolStripMenuItem.Name = "TrasferimentoFileToolStripMenuItem"
        Me.TrasferimentoFileToolStripMenuItem.Size = New System.Drawing.Size(166, 31)
        Me.TrasferimentoFileToolStripMenuItem.Text = "Trasferimento &File"
        '
        'DatiInterniToolStripMenuItem
        '
        Me.DatiInterniToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpsioniDiStampaToolStripMenuItem, Me.ToolStripSeparator19, Me.DatiInterniToolStripMenuItem1, Me.ToolStripSeparator6, Me.ToolStripMenuItem24, Me.ToolStripSeparator28, Me.DatabaseToolStripMenuItem, Me.ToolStripSeparator9, Me.ServerClientToolStripMenuItem, Me.ServerRemotoToolStripMenuItem, Me.ToolStripSeparator12, Me.AssistenzaRemotaToolStripMenuItem, Me.ToolStripSeparator20, Me.SfondoToolStripMenuItem, Me.ToolStripSeparator22, Me.AggiornamentoSoftwareToolStripMenuItem})
        Me.DatiInterniToolStripMenuItem.Enabled = False
        Me.DatiInterniToolStripMenuItem.Image = CType(resources.GetObject("DatiInterniToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DatiInterniToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DatiInterniToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.DatiInterniToolStripMenuItem.Name = "DatiInterniToolStripMenuItem"
        Me.DatiInterniToolStripMenuItem.Size = New System.Drawing.Size(96, 31)
        Me.DatiInterniToolStripMenuItem.Text = "&Opzioni"
        '
        'OpsioniDiStampaToolStripMenuItem
        '
        Me.OpsioniDiStampaToolStripMenuItem.Image = CType(resources.GetObject("OpsioniDiStampaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpsioniDiStampaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpsioniDiStampaToolStripMenuItem.Name = "OpsioniDiStampaToolStripMenuItem"
        Me.OpsioniDiStampaToolStripMenuItem.Size = New System.Drawing.Size(252, 32)
        Me.OpsioniDiStampaToolStripMenuItem.Text = "Opzioni di Stampa"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(249, 6)
        '
        'DatiInterniToolStripMenuItem1
        '
        Me.DatiInterniToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem5, Me.ToolStripSeparator2, Me.DatiEmailToolStripMenuItem, Me.ToolStripSeparator8, Me.DatiFatttureDDTToolStripMenuItem})
        Me.DatiInterniToolStripMenuItem1.Image = CType(resources.GetObject("DatiInterniToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.DatiInterniToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DatiInterniToolStripMenuItem1.ImageTransparentColor = System.Drawing.Color.White
        Me.DatiInterniToolStripMenuItem1.Name = "DatiInterniToolStripMenuItem1"
        Me.DatiInterniToolStripMenuItem1.Size = New System.Drawing.Size(252, 32)
        Me.DatiInterniToolStripMenuItem1.Text = "Dati Interni"
        Me.DatiInterniToolStripMenuItem1.Visible = False
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Image = CType(resources.GetObject("ToolStripMenuItem5.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(201, 32)
        Me.ToolStripMenuItem5.Text = "Dati Merce"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(198, 6)
        '
        'DatiEmailToolStripMenuItem
        '
        Me.DatiEmailToolStripMenuItem.Image = CType(resources.GetObject("DatiEmailToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DatiEmailToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DatiEmailToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.DatiEmailToolStripMenuItem.Name = "DatiEmailToolStripMenuItem"
        Me.DatiEmailToolStripMenuItem.Size = New System.Drawing.Size(201, 32)
        Me.DatiEmailToolStripMenuItem.Text = "Dati e-mail"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(198, 6)
        '
        'DatiFatttureDDTToolStripMenuItem
        '
        Me.DatiFatttureDDTToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MisureToolStripMenuItem1, Me.TipoPagamentoToolStripMenuItem, Me.ArtIvaToolStripMenuItem, Me.AliquoteIvaToolStripMenuItem})
        Me.DatiFatttureDDTToolStripMenuItem.Image = CType(resources.GetObject("DatiFatttureDDTToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DatiFatttureDDTToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DatiFatttureDDTToolStripMenuItem.Name = "DatiFatttureDDTToolStripMenuItem"
        Me.DatiFatttureDDTToolStripMenuItem.Size = New System.Drawing.Size(201, 32)
        Me.DatiFatttureDDTToolStripMenuItem.Text = "Dati Fatture/DDT"
        '
        'MisureToolStripMenuItem1
        '
        Me.MisureToolStripMenuItem1.Image = CType(resources.GetObject("MisureToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.MisureToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MisureToolStripMenuItem1.ImageTransparentColor = System.Drawing.Color.White
        Me.MisureToolStripMenuItem1.Name = "MisureToolStripMenuItem1"
        Me.MisureToolStripMenuItem1.Size = New System.Drawing.Size(202, 32)
        Me.MisureToolStripMenuItem1.Text = "Misure"
        '
        'TipoPagamentoToolStripMenuItem
        '
        Me.TipoPagamentoToolStripMenuItem.Image = CType(resources.GetObject("TipoPagamentoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TipoPagamentoToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TipoPagamentoToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.TipoPagamentoToolStripMenuItem.Name = "TipoPagamentoToolStripMenuItem"
        Me.TipoPagamentoToolStripMenuItem.Size = New System.Drawing.Size(202, 32)
        Me.TipoPagamentoToolStripMenuItem.Text = "Tipo Pagamento"
        '
        'ArtIvaToolStripMenuItem
        '
        Me.ArtIvaToolStripMenuItem.Image = CType(resources.GetObject("ArtIvaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ArtIvaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ArtIvaToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.ArtIvaToolStripMenuItem.Name = "ArtIvaToolStripMenuItem"
        Me.ArtIvaToolStripMenuItem.Size = New System.Drawing.Size(202, 32)
        Me.ArtIvaToolStripMenuItem.Text = "Art Iva"
        '
        'AliquoteIvaToolStripMenuItem
        '
        Me.AliquoteIvaToolStripMenuItem.Image = CType(resources.GetObject("AliquoteIvaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AliquoteIvaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AliquoteIvaToolStripMenuItem.Name = "AliquoteIvaToolStripMenuItem"
        Me.AliquoteIvaToolStripMenuItem.Size = New System.Drawing.Size(202, 32)
        Me.AliquoteIvaToolStripMenuItem.Text = "Aliquote Iva"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(249, 6)
        Me.ToolStripSeparator6.Visible = False
        '
        'ToolStripMenuItem24
        '
        Me.ToolStripMenuItem24.Image = CType(resources.GetObject("ToolStripMenuItem24.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem24.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        Me.ToolStripMenuItem24.ShowShortcutKeys = False
        Me.ToolStripMenuItem24.Size = New System.Drawing.Size(252, 32)
        Me.ToolStripMenuItem24.Text = "Opzioni di Sistema"
        Me.ToolStripMenuItem24.Visible = False
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(249, 6)
        Me.ToolStripSeparator28.Visible = False
        '
        'DatabaseToolStripMenuItem
        '
        Me.DatabaseToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EsportaToolStripMenuItem, Me.ImportaToolStripMenuItem})
        Me.DatabaseToolStripMenuItem.Image = CType(resources.GetObject("DatabaseToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DatabaseToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DatabaseToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.DatabaseToolStripMenuItem.Name = "DatabaseToolStripMenuItem"
        Me.DatabaseToolStripMenuItem.Size = New System.Drawing.Size(252, 32)
        Me.DatabaseToolStripMenuItem.Text = "Database"
        '
        'EsportaToolStripMenuItem
        '
        Me.EsportaToolStripMenuItem.Image = CType(resources.GetObject("EsportaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EsportaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.EsportaToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.EsportaToolStripMenuItem.Name = "EsportaToolStripMenuItem"
        Me.EsportaToolStripMenuItem.Size = New System.Drawing.Size(138, 32)
        Me.EsportaToolStripMenuItem.Text = "Esporta"
        '
        'ImportaToolStripMenuItem
        '
        Me.ImportaToolStripMenuItem.Image = CType(resources.GetObject("ImportaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ImportaToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.ImportaToolStripMenuItem.Name = "ImportaToolStripMenuItem"
        Me.ImportaToolStripMenuItem.Size = New System.Drawing.Size(138, 32)
        Me.ImportaToolStripMenuItem.Text = "Importa"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(249, 6)
        '
        'ServerClientToolStripMenuItem
        '
        Me.ServerClientToolStripMenuItem.Image = CType(resources.GetObject("ServerClientToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ServerClientToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ServerClientToolStripMenuItem.Name = "ServerClientToolStripMenuItem"
        Me.ServerClientToolStripMenuItem.Size = New System.Drawing.Size(252, 32)
        Me.ServerClientToolStripMenuItem.Text = "Server / Client (LAN)"
        '
        'ServerRemotoToolStripMenuItem
        '
        Me.ServerRemotoToolStripMenuItem.Image = CType(resources.GetObject("ServerRemotoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ServerRemotoToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ServerRemotoToolStripMenuItem.Name = "ServerRemotoToolStripMenuItem"
        Me.ServerRemotoToolStripMenuItem.Size = New System.Drawing.Size(252, 32)
        Me.ServerRemotoToolStripMenuItem.Text = "Server Remoto (Internet)"
        Me.ServerRemotoToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(249, 6)
        '
        'AssistenzaRemotaToolStripMenuItem
        '
        Me.AssistenzaRemotaToolStripMenuItem.Image = CType(resources.GetObject("AssistenzaRemotaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AssistenzaRemotaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AssistenzaRemotaToolStripMenuItem.Name = "AssistenzaRemotaToolStripMenuItem"
        Me.AssistenzaRemotaToolStripMenuItem.Size = New System.Drawing.Size(252, 32)
        Me.AssistenzaRemotaToolStripMenuItem.Text = "Assistenza Remota"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(249, 6)
        '
        'SfondoToolStripMenuItem
        '
        Me.SfondoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PredefinitoToolStripMenuItem, Me.PersonalizzaToolStripMenuItem})
        Me.SfondoToolStripMenuItem.Image = CType(resources.GetObject("SfondoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SfondoToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SfondoToolStripMenuItem.Name = "SfondoToolStripMenuItem"
        Me.SfondoToolStripMenuItem.Size = New System.Drawing.Size(252, 32)
        Me.SfondoToolStripMenuItem.Text = "Sfondo"
        '
        'PredefinitoToolStripMenuItem
        '
        Me.PredefinitoToolStripMenuItem.Image = CType(resources.GetObject("PredefinitoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PredefinitoToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PredefinitoToolStripMenuItem.Name = "PredefinitoToolStripMenuItem"
        Me.PredefinitoToolStripMenuItem.Size = New System.Drawing.Size(195, 32)
        Me.PredefinitoToolStripMenuItem.Text = "Predefinito"
        '
        'PersonalizzaToolStripMenuItem
        '
        Me.PersonalizzaToolStripMenuItem.Image = CType(resources.GetObject("PersonalizzaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PersonalizzaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PersonalizzaToolStripMenuItem.Name = "PersonalizzaToolStripMenuItem"
        Me.PersonalizzaToolStripMenuItem.Size = New System.Drawing.Size(195, 32)
        Me.PersonalizzaToolStripMenuItem.Text = "Personalizzato..."
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(249, 6)
        '
        'AggiornamentoSoftwareToolStripMenuItem
        '
        Me.AggiornamentoSoftwareToolStripMenuItem.Image = CType(resources.GetObject("AggiornamentoSoftwareToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AggiornamentoSoftwareToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AggiornamentoSoftwareToolStripMenuItem.Name = "AggiornamentoSoftwareToolStripMenuItem"
        Me.AggiornamentoSoftwareToolStripMenuItem.Size = New System.Drawing.Size(252, 32)
        Me.AggiornamentoSoftwareToolStripMenuItem.Text = "Aggiorna Software"
        '
        'ToolStripMenuItem46
        '
        Me.ToolStripMenuItem46.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem47, Me.ToolStripMenuItem48, Me.ToolStripMenuItem49, Me.ToolStripMenuItem50, Me.ElencoUtentiToolStripMenuItem, Me.ToolStripMenuItem51, Me.ToolStripMenuItem52, Me.ToolStripMenuItem53})
        Me.ToolStripMenuItem46.Enabled = False
        Me.ToolStripMenuItem46.Image = CType(resources.GetObject("ToolStripMenuItem46.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem46.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem46.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem46.Name = "ToolStripMenuItem46"
        Me.ToolStripMenuItem46.Size = New System.Drawing.Size(96, 31)
        Me.ToolStripMenuItem46.Text = "&Accesso"
        '
        'ToolStripMenuItem47
        '
        Me.ToolStripMenuItem47.Image = CType(resources.GetObject("ToolStripMenuItem47.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem47.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem47.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem47.Name = "ToolStripMenuItem47"
        Me.ToolStripMenuItem47.Size = New System.Drawing.Size(236, 32)
        Me.ToolStripMenuItem47.Text = "Accedi"
        '
        'ToolStripMenuItem48
        '
        Me.ToolStripMenuItem48.Image = CType(resources.GetObject("ToolStripMenuItem48.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem48.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem48.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem48.Name = "ToolStripMenuItem48"
        Me.ToolStripMenuItem48.Size = New System.Drawing.Size(236, 32)
        Me.ToolStripMenuItem48.Text = "Disconnetti"
        '
        'ToolStripMenuItem49
        '
        Me.ToolStripMenuItem49.Image = CType(resources.GetObject("ToolStripMenuItem49.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem49.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem49.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem49.Name = "ToolStripMenuItem49"
        Me.ToolStripMenuItem49.Size = New System.Drawing.Size(236, 32)
        Me.ToolStripMenuItem49.Text = "Nuovo Account"
        Me.ToolStripMenuItem49.Visible = False
        '
        'ToolStripMenuItem50
        '
        Me.ToolStripMenuItem50.Image = CType(resources.GetObject("ToolStripMenuItem50.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem50.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem50.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem50.Name = "ToolStripMenuItem50"
        Me.ToolStripMenuItem50.Size = New System.Drawing.Size(236, 32)
        Me.ToolStripMenuItem50.Text = "Modifica Dati Account"
        '
        'ElencoUtentiToolStripMenuItem
        '
        Me.ElencoUtentiToolStripMenuItem.Image = CType(resources.GetObject("ElencoUtentiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ElencoUtentiToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ElencoUtentiToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.ElencoUtentiToolStripMenuItem.Name = "ElencoUtentiToolStripMenuItem"
        Me.ElencoUtentiToolStripMenuItem.Size = New System.Drawing.Size(236, 32)
        Me.ElencoUtentiToolStripMenuItem.Text = "Elenco Account"
        Me.ElencoUtentiToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem51
        '
        Me.ToolStripMenuItem51.Image = CType(resources.GetObject("ToolStripMenuItem51.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem51.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem51.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem51.Name = "ToolStripMenuItem51"
        Me.ToolStripMenuItem51.Size = New System.Drawing.Size(236, 32)
        Me.ToolStripMenuItem51.Text = "Disattiva Account"
        Me.ToolStripMenuItem51.Visible = False
        '
        'ToolStripMenuItem52
        '
        Me.ToolStripMenuItem52.Image = CType(resources.GetObject("ToolStripMenuItem52.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem52.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem52.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem52.Name = "ToolStripMenuItem52"
        Me.ToolStripMenuItem52.Size = New System.Drawing.Size(236, 32)
        Me.ToolStripMenuItem52.Text = "Riattiva Account"
        Me.ToolStripMenuItem52.Visible = False
        '
        'ToolStripMenuItem53
        '
        Me.ToolStripMenuItem53.Image = CType(resources.GetObject("ToolStripMenuItem53.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem53.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem53.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem53.Name = "ToolStripMenuItem53"
        Me.ToolStripMenuItem53.Size = New System.Drawing.Size(236, 32)
        Me.ToolStripMenuItem53.Text = "Archivio Operazioni"
        Me.ToolStripMenuItem53.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'ToolStripMenuItem54
        '
        Me.ToolStripMenuItem54.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem55, Me.ToolStripSeparator1, Me.ToolStripMenuItem56, Me.ToolStripMenuItem57, Me.InserisciCodiceValiditàToolStripMenuItem, Me.AttivazioneModuliToolStripMenuItem})
        Me.ToolStripMenuItem54.Enabled = False
        Me.ToolStripMenuItem54.Image = CType(resources.GetObject("ToolStripMenuItem54.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem54.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem54.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem54.Name = "ToolStripMenuItem54"
        Me.ToolStripMenuItem54.Size = New System.Drawing.Size(73, 31)
        Me.ToolStripMenuItem54.Text = "I&nfo"
        '
        'ToolStripMenuItem55
        '
        Me.ToolStripMenuItem55.Image = CType(resources.GetObject("ToolStripMenuItem55.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem55.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem55.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem55.Name = "ToolStripMenuItem55"
        Me.ToolStripMenuItem55.ShortcutKeyDisplayString = ""
        Me.ToolStripMenuItem55.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F10), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem55.Size = New System.Drawing.Size(248, 34)
        Me.ToolStripMenuItem55.Text = "Manuale"
        Me.ToolStripMenuItem55.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(245, 6)
        Me.ToolStripSeparator1.Visible = False
        '
        'ToolStripMenuItem56
        '
        Me.ToolStripMenuItem56.Image = CType(resources.GetObject("ToolStripMenuItem56.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem56.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem56.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem56.Name = "ToolStripMenuItem56"
        Me.ToolStripMenuItem56.Size = New System.Drawing.Size(248, 34)
        Me.ToolStripMenuItem56.Text = "&Informazioni su..."
        '
        'ToolStripMenuItem57
        '
        Me.ToolStripMenuItem57.Image = CType(resources.GetObject("ToolStripMenuItem57.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem57.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem57.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem57.Name = "ToolStripMenuItem57"
        Me.ToolStripMenuItem57.Size = New System.Drawing.Size(248, 34)
        Me.ToolStripMenuItem57.Text = "Inserisci Codice Sblocco"
        '
        'InserisciCodiceValiditàToolStripMenuItem
        '
        Me.InserisciCodiceValiditàToolStripMenuItem.Image = CType(resources.GetObject("InserisciCodiceValiditàToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InserisciCodiceValiditàToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.InserisciCodiceValiditàToolStripMenuItem.Name = "InserisciCodiceValiditàToolStripMenuItem"
        Me.InserisciCodiceValiditàToolStripMenuItem.Size = New System.Drawing.Size(248, 34)
        Me.InserisciCodiceValiditàToolStripMenuItem.Text = "Inserisci Codice Validità"
        Me.InserisciCodiceValiditàToolStripMenuItem.Visible = False
        '
        'AttivazioneModuliToolStripMenuItem
        '
        Me.AttivazioneModuliToolStripMenuItem.Image = CType(resources.GetObject("AttivazioneModuliToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AttivazioneModuliToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AttivazioneModuliToolStripMenuItem.Name = "AttivazioneModuliToolStripMenuItem"
        Me.AttivazioneModuliToolStripMenuItem.Size = New System.Drawing.Size(248, 34)
        Me.AttivazioneModuliToolStripMenuItem.Text = "Attivazione Moduli"
        Me.AttivazioneModuliToolStripMenuItem.Visible = False
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(1310, 57)
        Me.Label74.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(56, 17)
        Me.Label74.TabIndex = 240
        Me.Label74.Text = "Internet"
        Me.Label74.Visible = False
        '
        'TextBoxInternetCheck
        '
        Me.TextBoxInternetCheck.Location = New System.Drawing.Point(1375, 53)
        Me.TextBoxInternetCheck.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxInternetCheck.Name = "TextBoxInternetCheck"
        Me.TextBoxInternetCheck.Size = New System.Drawing.Size(16, 22)
        Me.TextBoxInternetCheck.TabIndex = 239
        Me.TextBoxInternetCheck.Text = "0"
        Me.TextBoxInternetCheck.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(226, 88)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 17)
        Me.Label3.TabIndex = 244
        Me.Label3.Text = "N TEL"
        Me.Label3.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(285, 84)
        Me.TextBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(132, 22)
        Me.TextBox3.TabIndex = 243
        Me.TextBox3.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(218, 56)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 17)
        Me.Label2.TabIndex = 242
        Me.Label2.Text = "N CELL"
        Me.Label2.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(285, 52)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(132, 22)
        Me.TextBox2.TabIndex = 241
        Me.TextBox2.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(476, 55)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 17)
        Me.Label1.TabIndex = 247
        Me.Label1.Text = "Set Priv"
        Me.Label1.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(543, 51)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(132, 22)
        Me.TextBox1.TabIndex = 246
        Me.TextBox1.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(485, 92)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 17)
        Me.Label5.TabIndex = 249
        Me.Label5.Text = "utente2"
        Me.Label5.Visible = False
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(543, 88)
        Me.TextBox6.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(132, 22)
        Me.TextBox6.TabIndex = 248
        Me.TextBox6.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(24, 253)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(92, 17)
        Me.Label7.TabIndex = 252
        Me.Label7.Text = "STAMPANTE"
        Me.Label7.Visible = False
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(129, 250)
        Me.TextBox8.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(128, 22)
        Me.TextBox8.TabIndex = 251
        Me.TextBox8.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(906, 637)
        Me.Label58.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(62, 17)
        Me.Label58.TabIndex = 275
        Me.Label58.Text = "iAccount"
        Me.Label58.Visible = False
        '
        'TextBoxiAccount
        '
        Me.TextBoxiAccount.Location = New System.Drawing.Point(979, 633)
        Me.TextBoxiAccount.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxiAccount.Name = "TextBoxiAccount"
        Me.TextBoxiAccount.Size = New System.Drawing.Size(28, 22)
        Me.TextBoxiAccount.TabIndex = 274
        Me.TextBoxiAccount.Text = "0"
        Me.TextBoxiAccount.Visible = False
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(896, 605)
        Me.Label57.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(73, 17)
        Me.Label57.TabIndex = 273
        Me.Label57.Text = "iPreventivi"
        Me.Label57.Visible = False
        '
        'TextBoxiPreventivi
        '
        Me.TextBoxiPreventivi.Location = New System.Drawing.Point(979, 601)
        Me.TextBoxiPreventivi.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxiPreventivi.Name = "TextBoxiPreventivi"
        Me.TextBoxiPreventivi.Size = New System.Drawing.Size(28, 22)
        Me.TextBoxiPreventivi.TabIndex = 272
        Me.TextBoxiPreventivi.Text = "0"
        Me.TextBoxiPreventivi.Visible = False
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(880, 573)
        Me.Label56.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(90, 17)
        Me.Label56.TabIndex = 271
        Me.Label56.Text = "iScadenzario"
        Me.Label56.Visible = False
        '
        'TextBoxiScadenzario
        '
        Me.TextBoxiScadenzario.Location = New System.Drawing.Point(979, 569)
        Me.TextBoxiScadenzario.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxiScadenzario.Name = "TextBoxiScadenzario"
        Me.TextBoxiScadenzario.Size = New System.Drawing.Size(28, 22)
        Me.TextBoxiScadenzario.TabIndex = 270
        Me.TextBoxiScadenzario.Text = "0"
        Me.TextBoxiScadenzario.Visible = False
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(754, 637)
        Me.Label55.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(77, 17)
        Me.Label55.TabIndex = 269
        Me.Label55.Text = "iContabilità"
        Me.Label55.Visible = False
        '
        'TextBoxiContabilità
        '
        Me.TextBoxiContabilità.Location = New System.Drawing.Point(838, 633)
        Me.TextBoxiContabilità.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxiContabilità.Name = "TextBoxiContabilità"
        Me.TextBoxiContabilità.Size = New System.Drawing.Size(28, 22)
        Me.TextBoxiContabilità.TabIndex = 268
        Me.TextBoxiContabilità.Text = "0"
        Me.TextBoxiContabilità.Visible = False
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(779, 605)
        Me.Label54.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(50, 17)
        Me.Label54.TabIndex = 267
        Me.Label54.Text = "iMerce"
        Me.Label54.Visible = False
        '
        'TextBoxiMerce
        '
        Me.TextBoxiMerce.Location = New System.Drawing.Point(838, 601)
        Me.TextBoxiMerce.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxiMerce.Name = "TextBoxiMerce"
        Me.TextBoxiMerce.Size = New System.Drawing.Size(28, 22)
        Me.TextBoxiMerce.TabIndex = 266
        Me.TextBoxiMerce.Text = "0"
        Me.TextBoxiMerce.Visible = False
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(751, 573)
        Me.Label53.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(79, 17)
        Me.Label53.TabIndex = 265
        Me.Label53.Text = "iAnagrafica"
        Me.Label53.Visible = False
        '
        'TextBoxiAnagrafica
        '
        Me.TextBoxiAnagrafica.Location = New System.Drawing.Point(838, 569)
        Me.TextBoxiAnagrafica.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxiAnagrafica.Name = "TextBoxiAnagrafica"
        Me.TextBoxiAnagrafica.Size = New System.Drawing.Size(28, 22)
        Me.TextBoxiAnagrafica.TabIndex = 264
        Me.TextBoxiAnagrafica.Text = "0"
        Me.TextBoxiAnagrafica.Visible = False
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(774, 418)
        Me.Label52.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(57, 17)
        Me.Label52.TabIndex = 263
        Me.Label52.Text = "iSystem"
        Me.Label52.Visible = False
        '
        'TextBoxiSystem
        '
        Me.TextBoxiSystem.Location = New System.Drawing.Point(838, 413)
        Me.TextBoxiSystem.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxiSystem.Name = "TextBoxiSystem"
        Me.TextBoxiSystem.Size = New System.Drawing.Size(28, 22)
        Me.TextBoxiSystem.TabIndex = 262
        Me.TextBoxiSystem.Text = "0"
        Me.TextBoxiSystem.Visible = False
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(759, 545)
        Me.Label48.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(69, 17)
        Me.Label48.TabIndex = 261
        Me.Label48.Text = "Password"
        Me.Label48.Visible = False
        '
        'TextBoxiPassword
        '
        Me.TextBoxiPassword.Location = New System.Drawing.Point(838, 541)
        Me.TextBoxiPassword.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxiPassword.Name = "TextBoxiPassword"
        Me.TextBoxiPassword.Size = New System.Drawing.Size(132, 22)
        Me.TextBoxiPassword.TabIndex = 260
        Me.TextBoxiPassword.Visible = False
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(791, 513)
        Me.Label49.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(38, 17)
        Me.Label49.TabIndex = 259
        Me.Label49.Text = "User"
        Me.Label49.Visible = False
        '
        'TextBoxiUser
        '
        Me.TextBoxiUser.Location = New System.Drawing.Point(838, 509)
        Me.TextBoxiUser.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxiUser.Name = "TextBoxiUser"
        Me.TextBoxiUser.Size = New System.Drawing.Size(132, 22)
        Me.TextBoxiUser.TabIndex = 258
        Me.TextBoxiUser.Visible = False
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(759, 481)
        Me.Label50.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(69, 17)
        Me.Label50.TabIndex = 257
        Me.Label50.Text = "Database"
        Me.Label50.Visible = False
        '
        'TextBoxiDatabase
        '
        Me.TextBoxiDatabase.Location = New System.Drawing.Point(838, 477)
        Me.TextBoxiDatabase.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxiDatabase.Name = "TextBoxiDatabase"
        Me.TextBoxiDatabase.Size = New System.Drawing.Size(132, 22)
        Me.TextBoxiDatabase.TabIndex = 256
        Me.TextBoxiDatabase.Visible = False
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(771, 449)
        Me.Label51.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(60, 17)
        Me.Label51.TabIndex = 255
        Me.Label51.Text = "Indirizzo"
        Me.Label51.Visible = False
        '
        'TextBoxiIndirizzo
        '
        Me.TextBoxiIndirizzo.Location = New System.Drawing.Point(838, 445)
        Me.TextBoxiIndirizzo.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxiIndirizzo.Name = "TextBoxiIndirizzo"
        Me.TextBoxiIndirizzo.Size = New System.Drawing.Size(132, 22)
        Me.TextBoxiIndirizzo.TabIndex = 254
        Me.TextBoxiIndirizzo.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(516, 126)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(25, 17)
        Me.Label6.TabIndex = 278
        Me.Label6.Text = "CF"
        Me.Label6.Visible = False
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(543, 123)
        Me.TextBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(132, 22)
        Me.TextBox4.TabIndex = 277
        Me.TextBox4.Visible = False
        '
        'TextBoxID
        '
        Me.TextBoxID.Location = New System.Drawing.Point(709, 123)
        Me.TextBoxID.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxID.Name = "TextBoxID"
        Me.TextBoxID.Size = New System.Drawing.Size(31, 22)
        Me.TextBoxID.TabIndex = 280
        Me.TextBoxID.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(680, 126)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(21, 17)
        Me.Label8.TabIndex = 281
        Me.Label8.Text = "ID"
        Me.Label8.Visible = False
        '
        'Principale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1409, 720)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBoxID)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label58)
        Me.Controls.Add(Me.TextBoxiAccount)
        Me.Controls.Add(Me.Label57)
        Me.Controls.Add(Me.TextBoxiPreventivi)
        Me.Controls.Add(Me.Label56)
        Me.Controls.Add(Me.TextBoxiScadenzario)
        Me.Controls.Add(Me.Label55)
        Me.Controls.Add(Me.TextBoxiContabilità)
        Me.Controls.Add(Me.Label54)
        Me.Controls.Add(Me.TextBoxiMerce)
        Me.Controls.Add(Me.Label53)
        Me.Controls.Add(Me.TextBoxiAnagrafica)
        Me.Controls.Add(Me.Label52)
        Me.Controls.Add(Me.TextBoxiSystem)
        Me.Controls.Add(Me.Label48)
        Me.Controls.Add(Me.TextBoxiPassword)
        Me.Controls.Add(Me.Label49)
        Me.Controls.Add(Me.TextBoxiUser)
        Me.Controls.Add(Me.Label50)
        Me.Controls.Add(Me.TextBoxiDatabase)
        Me.Controls.Add(Me.Label51)
        Me.Controls.Add(Me.TextBoxiIndirizzo)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label74)
        Me.Controls.Add(Me.TextBoxInternetCheck)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.Label59)
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.TextBoxDEMO)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.SERIALC)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Principale"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Principale"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents SERIALC As System.Windows.Forms.TextBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents TextBoxDEMO As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents GestioneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DatiComuneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GestioneLANToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UfficiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PersonaleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PraticheToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SituazioneUfficioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SituazionePraricheToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrasferimentoFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DatiInterniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpsioniDiStampaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DatiInterniToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DatiEmailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DatiFatttureDDTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MisureToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TipoPagamentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArtIvaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AliquoteIvaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator28 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EsportaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ServerClientToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ServerRemotoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AssistenzaRemotaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SfondoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PredefinitoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PersonalizzaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem46 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem47 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem48 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem49 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ElencoUtentiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem51 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem52 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem53 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem54 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem55 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem56 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem57 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InserisciCodiceValiditàToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AttivazioneModuliToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BackgroundWorker7 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents BackgroundWorker10 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents TextBoxiAccount As System.Windows.Forms.TextBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents TextBoxiPreventivi As System.Windows.Forms.TextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents TextBoxiScadenzario As System.Windows.Forms.TextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents TextBoxiContabilità As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents TextBoxiMerce As System.Windows.Forms.TextBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents TextBoxiAnagrafica As System.Windows.Forms.TextBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents TextBoxiSystem As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents TextBoxiPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents TextBoxiUser As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents TextBoxiDatabase As System.Windows.Forms.TextBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents TextBoxiIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxID As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
