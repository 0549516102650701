<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Einstellungen
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Einstellungen))
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabAllgemein = New System.Windows.Forms.TabPage()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.GrpSmsLizenz = New System.Windows.Forms.GroupBox()
        Me.lblSmsGuthabenValue = New System.Windows.Forms.Label()
        Me.lblSmsGuthaben = New System.Windows.Forms.Label()
        Me.lLblLizenzInstallieren = New System.Windows.Forms.LinkLabel()
        Me.GrpLizenz = New System.Windows.Forms.GroupBox()
        Me.lblaktiviertfuer = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lLblKundenKonto = New System.Windows.Forms.LinkLabel()
        Me.LblLizenznehmerValue = New System.Windows.Forms.Label()
        Me.lblAktivierteLizenzValue = New System.Windows.Forms.Label()
        Me.lblGesamzLizenzValue = New System.Windows.Forms.Label()
        Me.lblUnternehmen = New System.Windows.Forms.Label()
        Me.lblAktivierteLizenzen = New System.Windows.Forms.Label()
        Me.lblAnzahlLizenzen = New System.Windows.Forms.Label()
        Me.lblAccountnummer = New System.Windows.Forms.Label()
        Me.picHilfe = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabEinstellungen = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ChkAskSaveSend = New System.Windows.Forms.CheckBox()
        Me.TabMasterKey = New System.Windows.Forms.TabPage()
        Me.lblKeyAnzeigen = New System.Windows.Forms.Label()
        Me.btMasterKeyAendern = New System.Windows.Forms.Button()
        Me.btMaster2Clipboard = New System.Windows.Forms.Button()
        Me.lblMasterKey = New System.Windows.Forms.Label()
        Me.chkMaterSchuesselUse = New System.Windows.Forms.CheckBox()
        Me.txtMasterPassword = New System.Windows.Forms.TextBox()
        Me.lblMasterSchuessel = New System.Windows.Forms.Label()
        Me.TabProxy = New System.Windows.Forms.TabPage()
        Me.chkProxyAktiv = New System.Windows.Forms.CheckBox()
        Me.lblProyhinweis = New System.Windows.Forms.Label()
        Me.GrpProxy = New System.Windows.Forms.GroupBox()
        Me.numericProxyport = New System.Windows.Forms.NumericUpDown()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtProPasswort = New System.Windows.Forms.TextBox()
        Me.txtProUser = New System.Windows.Forms.TextBox()
        Me.txtProServer = New System.Windows.Forms.TextBox()
        Me.ChkProxyIndividuell = New System.Windows.Forms.CheckBox()
        Me.ChkProxyDefault = New System.Windows.Forms.CheckBox()
        Me.TabHistorie = New System.Windows.Forms.TabPage()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.TabPageUeber = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btUpdatepruefen = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PicZALBEFENLogo = New System.Windows.Forms.PictureBox()
        Me.btAbbrechen = New System.Windows.Forms.Button()
        Me.btSpeichern = New System.Windows.Forms.Button()
        Me.ContextMenuSmsTemplate = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSmsDatum = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSmsMailid = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSmsReceiver = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSmsKey = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuTextTemplate = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripHinweis = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripVarDatum = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuVarMailid = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuVarReceiver = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl.SuspendLayout()
        Me.TabAllgemein.SuspendLayout()
        Me.GrpSmsLizenz.SuspendLayout()
        Me.GrpLizenz.SuspendLayout()
        CType(Me.picHilfe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabEinstellungen.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabMasterKey.SuspendLayout()
        Me.TabProxy.SuspendLayout()
        Me.GrpProxy.SuspendLayout()
        CType(Me.numericProxyport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabHistorie.SuspendLayout()
        Me.TabPageUeber.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicZALBEFENLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuSmsTemplate.SuspendLayout()
        Me.ContextMenuTextTemplate.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TabAllgemein)
        Me.TabControl.Controls.Add(Me.TabEinstellungen)
        Me.TabControl.Controls.Add(Me.TabMasterKey)
        Me.TabControl.Controls.Add(Me.TabProxy)
        Me.TabControl.Controls.Add(Me.TabHistorie)
        Me.TabControl.Controls.Add(Me.TabPageUeber)
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl.Location = New System.Drawing.Point(0, 0)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(529, 380)
        Me.TabControl.TabIndex = 0
        '
        'TabAllgemein
        '
        Me.TabAllgemein.Controls.Add(Me.lblVersion)
        Me.TabAllgemein.Controls.Add(Me.GrpSmsLizenz)
        Me.TabAllgemein.Controls.Add(Me.lLblLizenzInstallieren)
        Me.TabAllgemein.Controls.Add(Me.GrpLizenz)
        Me.TabAllgemein.Controls.Add(Me.picHilfe)
        Me.TabAllgemein.Controls.Add(Me.PictureBox1)
        Me.TabAllgemein.Location = New System.Drawing.Point(4, 24)
        Me.TabAllgemein.Name = "TabAllgemein"
        Me.TabAllgemein.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAllgemein.Size = New System.Drawing.Size(521, 352)
        Me.TabAllgemein.TabIndex = 0
        Me.TabAllgemein.Text = "Lizenz"
        Me.TabAllgemein.UseVisualStyleBackColor = True
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(333, 3)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(145, 23)
        Me.lblVersion.TabIndex = 29
        Me.lblVersion.Text = "Safesender.example"
        '
        'GrpSmsLizenz
        '
        Me.GrpSmsLizenz.Controls.Add(Me.lblSmsGuthabenValue)
        Me.GrpSmsLizenz.Controls.Add(Me.lblSmsGuthaben)
        Me.GrpSmsLizenz.ForeColor = System.Drawing.Color.Blue
        Me.GrpSmsLizenz.Location = New System.Drawing.Point(34, 195)
        Me.GrpSmsLizenz.Name = "GrpSmsLizenz"
        Me.GrpSmsLizenz.Size = New System.Drawing.Size(444, 60)
        Me.GrpSmsLizenz.TabIndex = 27
        Me.GrpSmsLizenz.TabStop = False
        Me.GrpSmsLizenz.Text = "SMS Lizenzen (Registrierung erforderlich)"
        '
        'lblSmsGuthabenValue
        '
        Me.lblSmsGuthabenValue.AutoSize = True
        Me.lblSmsGuthabenValue.Location = New System.Drawing.Point(255, 29)
        Me.lblSmsGuthabenValue.Name = "lblSmsGuthabenValue"
        Me.lblSmsGuthabenValue.Size = New System.Drawing.Size(40, 15)
        Me.lblSmsGuthabenValue.TabIndex = 20
        Me.lblSmsGuthabenValue.Text = "Label4"
        '
        'lblSmsGuthaben
        '
        Me.lblSmsGuthaben.ForeColor = System.Drawing.Color.Black
        Me.lblSmsGuthaben.Location = New System.Drawing.Point(12, 29)
        Me.lblSmsGuthaben.Name = "lblSmsGuthaben"
        Me.lblSmsGuthaben.Size = New System.Drawing.Size(174, 27)
        Me.lblSmsGuthaben.TabIndex = 13
        Me.lblSmsGuthaben.Text = "SMS-Guthaben:"
        '
        'lLblLizenzInstallieren
        '
        Me.lLblLizenzInstallieren.AutoSize = True
        Me.lLblLizenzInstallieren.Location = New System.Drawing.Point(31, 264)
        Me.lLblLizenzInstallieren.Name = "lLblLizenzInstallieren"
        Me.lLblLizenzInstallieren.Size = New System.Drawing.Size(111, 15)
        Me.lLblLizenzInstallieren.TabIndex = 28
        Me.lLblLizenzInstallieren.TabStop = True
        Me.lLblLizenzInstallieren.Text = "Lizenzen installieren"
        '
        'GrpLizenz
        '
        Me.GrpLizenz.Controls.Add(Me.lblaktiviertfuer)
        Me.GrpLizenz.Controls.Add(Me.Label1)
        Me.GrpLizenz.Controls.Add(Me.lLblKundenKonto)
        Me.GrpLizenz.Controls.Add(Me.LblLizenznehmerValue)
        Me.GrpLizenz.Controls.Add(Me.lblAktivierteLizenzValue)
        Me.GrpLizenz.Controls.Add(Me.lblGesamzLizenzValue)
        Me.GrpLizenz.Controls.Add(Me.lblUnternehmen)
        Me.GrpLizenz.Controls.Add(Me.lblAktivierteLizenzen)
        Me.GrpLizenz.Controls.Add(Me.lblAnzahlLizenzen)
        Me.GrpLizenz.Controls.Add(Me.lblAccountnummer)
        Me.GrpLizenz.ForeColor = System.Drawing.Color.Blue
        Me.GrpLizenz.Location = New System.Drawing.Point(34, 38)
        Me.GrpLizenz.Name = "GrpLizenz"
        Me.GrpLizenz.Size = New System.Drawing.Size(444, 151)
        Me.GrpLizenz.TabIndex = 26
        Me.GrpLizenz.TabStop = False
        Me.GrpLizenz.Text = "Lizenzdetails"
        '
        'lblaktiviertfuer
        '
        Me.lblaktiviertfuer.AutoSize = True
        Me.lblaktiviertfuer.Location = New System.Drawing.Point(255, 44)
        Me.lblaktiviertfuer.Name = "lblaktiviertfuer"
        Me.lblaktiviertfuer.Size = New System.Drawing.Size(86, 15)
        Me.lblaktiviertfuer.TabIndex = 26
        Me.lblaktiviertfuer.Text = "nicht aktiviert..."
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(12, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(225, 27)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Aktiviert für:"
        '
        'lLblKundenKonto
        '
        Me.lLblKundenKonto.AutoSize = True
        Me.lLblKundenKonto.Location = New System.Drawing.Point(255, 23)
        Me.lLblKundenKonto.Name = "lLblKundenKonto"
        Me.lLblKundenKonto.Size = New System.Drawing.Size(131, 15)
        Me.lLblKundenKonto.TabIndex = 24
        Me.lLblKundenKonto.TabStop = True
        Me.lLblKundenKonto.Text = "KundenKonto eintragen"
        '
        'LblLizenznehmerValue
        '
        Me.LblLizenznehmerValue.AutoSize = True
        Me.LblLizenznehmerValue.Location = New System.Drawing.Point(255, 134)
        Me.LblLizenznehmerValue.Name = "LblLizenznehmerValue"
        Me.LblLizenznehmerValue.Size = New System.Drawing.Size(40, 15)
        Me.LblLizenznehmerValue.TabIndex = 19
        Me.LblLizenznehmerValue.Text = "Label4"
        '
        'lblAktivierteLizenzValue
        '
        Me.lblAktivierteLizenzValue.AutoSize = True
        Me.lblAktivierteLizenzValue.Location = New System.Drawing.Point(255, 110)
        Me.lblAktivierteLizenzValue.Name = "lblAktivierteLizenzValue"
        Me.lblAktivierteLizenzValue.Size = New System.Drawing.Size(40, 15)
        Me.lblAktivierteLizenzValue.TabIndex = 18
        Me.lblAktivierteLizenzValue.Text = "Label3"
        '
        'lblGesamzLizenzValue
        '
        Me.lblGesamzLizenzValue.AutoSize = True
        Me.lblGesamzLizenzValue.Location = New System.Drawing.Point(255, 84)
        Me.lblGesamzLizenzValue.Name = "lblGesamzLizenzValue"
        Me.lblGesamzLizenzValue.Size = New System.Drawing.Size(40, 15)
        Me.lblGesamzLizenzValue.TabIndex = 17
        Me.lblGesamzLizenzValue.Text = "Label2"
        '
        'lblUnternehmen
        '
        Me.lblUnternehmen.ForeColor = System.Drawing.Color.Black
        Me.lblUnternehmen.Location = New System.Drawing.Point(12, 132)
        Me.lblUnternehmen.Name = "lblUnternehmen"
        Me.lblUnternehmen.Size = New System.Drawing.Size(185, 23)
        Me.lblUnternehmen.TabIndex = 15
        Me.lblUnternehmen.Text = "Lizenznehmer / Unternehmen:"
        '
        'lblAktivierteLizenzen
        '
        Me.lblAktivierteLizenzen.ForeColor = System.Drawing.Color.Black
        Me.lblAktivierteLizenzen.Location = New System.Drawing.Point(12, 110)
        Me.lblAktivierteLizenzen.Name = "lblAktivierteLizenzen"
        Me.lblAktivierteLizenzen.Size = New System.Drawing.Size(225, 27)
        Me.lblAktivierteLizenzen.TabIndex = 14
        Me.lblAktivierteLizenzen.Text = "Lizenzen aktiviert: "
        '
        'lblAnzahlLizenzen
        '
        Me.lblAnzahlLizenzen.ForeColor = System.Drawing.Color.Black
        Me.lblAnzahlLizenzen.Location = New System.Drawing.Point(12, 84)
        Me.lblAnzahlLizenzen.Name = "lblAnzahlLizenzen"
        Me.lblAnzahlLizenzen.Size = New System.Drawing.Size(225, 27)
        Me.lblAnzahlLizenzen.TabIndex = 13
        Me.lblAnzahlLizenzen.Text = "Lizenzen gesamt: "
        '
        'lblAccountnummer
        '
        Me.lblAccountnummer.AutoSize = True
        Me.lblAccountnummer.ForeColor = System.Drawing.Color.Black
        Me.lblAccountnummer.Location = New System.Drawing.Point(12, 23)
        Me.lblAccountnummer.Name = "lblAccountnummer"
        Me.lblAccountnummer.Size = New System.Drawing.Size(81, 15)
        Me.lblAccountnummer.TabIndex = 12
        Me.lblAccountnummer.Text = "Kundenkonto:"
        '
        'picHilfe
        '
        Me.picHilfe.Location = New System.Drawing.Point(486, 0)
        Me.picHilfe.Name = "picHilfe"
        Me.picHilfe.Size = New System.Drawing.Size(32, 32)
        Me.picHilfe.TabIndex = 25
        Me.picHilfe.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(419, 273)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(100, 77)
        Me.PictureBox1.TabIndex = 24
        Me.PictureBox1.TabStop = False
        '
        'TabEinstellungen
        '
        Me.TabEinstellungen.Controls.Add(Me.GroupBox1)
        Me.TabEinstellungen.Location = New System.Drawing.Point(4, 24)
        Me.TabEinstellungen.Name = "TabEinstellungen"
        Me.TabEinstellungen.Padding = New System.Windows.Forms.Padding(3)
        Me.TabEinstellungen.Size = New System.Drawing.Size(521, 352)
        Me.TabEinstellungen.TabIndex = 1
        Me.TabEinstellungen.Text = "Versandeinstellungen"
        Me.TabEinstellungen.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ChkAskSaveSend)
        Me.GroupBox1.Location = New System.Drawing.Point(49, 17)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(444, 71)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Versandeinstellungen"
        '
        'ChkAskSaveSend
        '
        Me.ChkAskSaveSend.AutoSize = True
        Me.ChkAskSaveSend.Location = New System.Drawing.Point(44, 34)
        Me.ChkAskSaveSend.Name = "ChkAskSaveSend"
        Me.ChkAskSaveSend.Size = New System.Drawing.Size(313, 19)
        Me.ChkAskSaveSend.TabIndex = 0
        Me.ChkAskSaveSend.Text = "bei jeder E-Mail fragen, ob sicher gesendet werden soll "
        Me.ChkAskSaveSend.UseVisualStyleBackColor = True
        '
        'TabMasterKey
        '
        Me.TabMasterKey.Controls.Add(Me.lblKeyAnzeigen)
        Me.TabMasterKey.Controls.Add(Me.btMasterKeyAendern)
        Me.TabMasterKey.Controls.Add(Me.btMaster2Clipboard)
        Me.TabMasterKey.Controls.Add(Me.lblMasterKey)
        Me.TabMasterKey.Controls.Add(Me.chkMaterSchuesselUse)
        Me.TabMasterKey.Controls.Add(Me.txtMasterPassword)
        Me.TabMasterKey.Controls.Add(Me.lblMasterSchuessel)
        Me.TabMasterKey.Location = New System.Drawing.Point(4, 24)
        Me.TabMasterKey.Name = "TabMasterKey"
        Me.TabMasterKey.Padding = New System.Windows.Forms.Padding(3)
        Me.TabMasterKey.Size = New System.Drawing.Size(521, 352)
        Me.TabMasterKey.TabIndex = 2
        Me.TabMasterKey.Text = "Masterkey"
        Me.TabMasterKey.UseVisualStyleBackColor = True
        '
        'lblKeyAnzeigen
        '
        Me.lblKeyAnzeigen.AutoSize = True
        Me.lblKeyAnzeigen.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKeyAnzeigen.Location = New System.Drawing.Point(355, 161)
        Me.lblKeyAnzeigen.Name = "lblKeyAnzeigen"
        Me.lblKeyAnzeigen.Size = New System.Drawing.Size(66, 12)
        Me.lblKeyAnzeigen.TabIndex = 23
        Me.lblKeyAnzeigen.Text = "(Key anzeigen)"
        '
        'btMasterKeyAendern
        '
        Me.btMasterKeyAendern.Location = New System.Drawing.Point(121, 257)
        Me.btMasterKeyAendern.Name = "btMasterKeyAendern"
        Me.btMasterKeyAendern.Size = New System.Drawing.Size(302, 27)
        Me.btMasterKeyAendern.TabIndex = 22
        Me.btMasterKeyAendern.Text = "MasterKey ändern"
        Me.btMasterKeyAendern.UseVisualStyleBackColor = True
        '
        'btMaster2Clipboard
        '
        Me.btMaster2Clipboard.Location = New System.Drawing.Point(121, 213)
        Me.btMaster2Clipboard.Name = "btMaster2Clipboard"
        Me.btMaster2Clipboard.Size = New System.Drawing.Size(302, 27)
        Me.btMaster2Clipboard.TabIndex = 21
        Me.btMaster2Clipboard.Text = "in Zwischenablage kopieren"
        Me.btMaster2Clipboard.UseVisualStyleBackColor = True
        '
        'lblMasterKey
        '
        Me.lblMasterKey.Location = New System.Drawing.Point(22, 24)
        Me.lblMasterKey.Name = "lblMasterKey"
        Me.lblMasterKey.Size = New System.Drawing.Size(477, 93)
        Me.lblMasterKey.TabIndex = 20
        Me.lblMasterKey.Text = "Label3"
        '
        'chkMaterSchuesselUse
        '
        Me.chkMaterSchuesselUse.Location = New System.Drawing.Point(123, 174)
        Me.chkMaterSchuesselUse.Name = "chkMaterSchuesselUse"
        Me.chkMaterSchuesselUse.Size = New System.Drawing.Size(300, 28)
        Me.chkMaterSchuesselUse.TabIndex = 19
        Me.chkMaterSchuesselUse.Text = "MasterKey verwenden"
        Me.chkMaterSchuesselUse.UseVisualStyleBackColor = True
        '
        'txtMasterPassword
        '
        Me.txtMasterPassword.Location = New System.Drawing.Point(123, 137)
        Me.txtMasterPassword.Name = "txtMasterPassword"
        Me.txtMasterPassword.ReadOnly = True
        Me.txtMasterPassword.Size = New System.Drawing.Size(300, 22)
        Me.txtMasterPassword.TabIndex = 18
        Me.txtMasterPassword.UseSystemPasswordChar = True
        '
        'lblMasterSchuessel
        '
        Me.lblMasterSchuessel.AutoSize = True
        Me.lblMasterSchuessel.Location = New System.Drawing.Point(28, 140)
        Me.lblMasterSchuessel.Name = "lblMasterSchuessel"
        Me.lblMasterSchuessel.Size = New System.Drawing.Size(59, 15)
        Me.lblMasterSchuessel.TabIndex = 17
        Me.lblMasterSchuessel.Text = "MasterKey"
        '
        'TabProxy
        '
        Me.TabProxy.Controls.Add(Me.chkProxyAktiv)
        Me.TabProxy.Controls.Add(Me.lblProyhinweis)
        Me.TabProxy.Controls.Add(Me.GrpProxy)
        Me.TabProxy.Location = New System.Drawing.Point(4, 24)
        Me.TabProxy.Name = "TabProxy"
        Me.TabProxy.Padding = New System.Windows.Forms.Padding(3)
        Me.TabProxy.Size = New System.Drawing.Size(521, 352)
        Me.TabProxy.TabIndex = 3
        Me.TabProxy.Text = "Proxy"
        Me.TabProxy.UseVisualStyleBackColor = True
        '
        'chkProxyAktiv
        '
        Me.chkProxyAktiv.AutoSize = True
        Me.chkProxyAktiv.Location = New System.Drawing.Point(125, 54)
        Me.chkProxyAktiv.Name = "chkProxyAktiv"
        Me.chkProxyAktiv.Size = New System.Drawing.Size(177, 19)
        Me.chkProxyAktiv.TabIndex = 33
        Me.chkProxyAktiv.Text = "Proxyeinstellungen aktivieren"
        Me.chkProxyAktiv.UseVisualStyleBackColor = True
        '
        'lblProyhinweis
        '
        Me.lblProyhinweis.AutoSize = True
        Me.lblProyhinweis.Location = New System.Drawing.Point(117, 22)
        Me.lblProyhinweis.Name = "lblProyhinweis"
        Me.lblProyhinweis.Size = New System.Drawing.Size(105, 15)
        Me.lblProyhinweis.TabIndex = 32
        Me.lblProyhinweis.Text = "Proxyeinstellungen"
        '
        'GrpProxy
        '
        Me.GrpProxy.Controls.Add(Me.numericProxyport)
        Me.GrpProxy.Controls.Add(Me.Label18)
        Me.GrpProxy.Controls.Add(Me.Label17)
        Me.GrpProxy.Controls.Add(Me.Label16)
        Me.GrpProxy.Controls.Add(Me.Label14)
        Me.GrpProxy.Controls.Add(Me.txtProPasswort)
        Me.GrpProxy.Controls.Add(Me.txtProUser)
        Me.GrpProxy.Controls.Add(Me.txtProServer)
        Me.GrpProxy.Controls.Add(Me.ChkProxyIndividuell)
        Me.GrpProxy.Controls.Add(Me.ChkProxyDefault)
        Me.GrpProxy.Location = New System.Drawing.Point(111, 89)
        Me.GrpProxy.Name = "GrpProxy"
        Me.GrpProxy.Size = New System.Drawing.Size(298, 241)
        Me.GrpProxy.TabIndex = 31
        Me.GrpProxy.TabStop = False
        Me.GrpProxy.Text = "Proxyeinstellung (falls benötigt)"
        '
        'numericProxyport
        '
        Me.numericProxyport.Location = New System.Drawing.Point(134, 115)
        Me.numericProxyport.Maximum = New Decimal(New Integer() {64000, 0, 0, 0})
        Me.numericProxyport.Name = "numericProxyport"
        Me.numericProxyport.Size = New System.Drawing.Size(138, 22)
        Me.numericProxyport.TabIndex = 17
        Me.numericProxyport.Value = New Decimal(New Integer() {80, 0, 0, 0})
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(16, 178)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(106, 15)
        Me.Label18.TabIndex = 16
        Me.Label18.Text = "Passwort (optional)"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(16, 151)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(111, 15)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "Username (optional)"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(16, 125)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(28, 15)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "Port"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(16, 97)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(65, 15)
        Me.Label14.TabIndex = 13
        Me.Label14.Text = "ProxyServer"
        '
        'txtProPasswort
        '
        Me.txtProPasswort.Location = New System.Drawing.Point(134, 174)
        Me.txtProPasswort.Name = "txtProPasswort"
        Me.txtProPasswort.Size = New System.Drawing.Size(138, 22)
        Me.txtProPasswort.TabIndex = 12
        Me.txtProPasswort.UseSystemPasswordChar = True
        '
        'txtProUser
        '
        Me.txtProUser.Location = New System.Drawing.Point(134, 148)
        Me.txtProUser.Name = "txtProUser"
        Me.txtProUser.Size = New System.Drawing.Size(138, 22)
        Me.txtProUser.TabIndex = 11
        '
        'txtProServer
        '
        Me.txtProServer.Location = New System.Drawing.Point(134, 93)
        Me.txtProServer.Name = "txtProServer"
        Me.txtProServer.Size = New System.Drawing.Size(138, 22)
        Me.txtProServer.TabIndex = 9
        '
        'ChkProxyIndividuell
        '
        Me.ChkProxyIndividuell.AutoSize = True
        Me.ChkProxyIndividuell.Location = New System.Drawing.Point(14, 62)
        Me.ChkProxyIndividuell.Name = "ChkProxyIndividuell"
        Me.ChkProxyIndividuell.Size = New System.Drawing.Size(171, 19)
        Me.ChkProxyIndividuell.TabIndex = 1
        Me.ChkProxyIndividuell.Text = "Proxy manuell konfigurieren"
        Me.ChkProxyIndividuell.UseVisualStyleBackColor = True
        '
        'ChkProxyDefault
        '
        Me.ChkProxyDefault.AutoSize = True
        Me.ChkProxyDefault.Location = New System.Drawing.Point(14, 37)
        Me.ChkProxyDefault.Name = "ChkProxyDefault"
        Me.ChkProxyDefault.Size = New System.Drawing.Size(260, 19)
        Me.ChkProxyDefault.TabIndex = 0
        Me.ChkProxyDefault.Text = "Proxy Default aktvieren (wie Internet Explorer)"
        Me.ChkProxyDefault.UseVisualStyleBackColor = True
        '
        'TabHistorie
        '
        Me.TabHistorie.Controls.Add(Me.WebBrowser1)
        Me.TabHistorie.Location = New System.Drawing.Point(4, 24)
        Me.TabHistorie.Name = "TabHistorie"
        Me.TabHistorie.Padding = New System.Windows.Forms.Padding(3)
        Me.TabHistorie.Size = New System.Drawing.Size(521, 352)
        Me.TabHistorie.TabIndex = 4
        Me.TabHistorie.Text = "Historie"
        Me.TabHistorie.UseVisualStyleBackColor = True
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(3, 3)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(515, 346)
        Me.WebBrowser1.TabIndex = 0
        '
        'TabPageUeber
        '
        Me.TabPageUeber.Controls.Add(Me.GroupBox2)
        Me.TabPageUeber.Controls.Add(Me.PictureBox2)
        Me.TabPageUeber.Controls.Add(Me.PicZALBEFENLogo)
        Me.TabPageUeber.Location = New System.Drawing.Point(4, 24)
        Me.TabPageUeber.Name = "TabPageUeber"
        Me.TabPageUeber.Size = New System.Drawing.Size(521, 352)
        Me.TabPageUeber.TabIndex = 5
        Me.TabPageUeber.Text = "Über"
        Me.TabPageUeber.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btUpdatepruefen)
        Me.GroupBox2.Location = New System.Drawing.Point(27, 135)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(466, 103)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Update prüfen"
        '
        'btUpdatepruefen
        '
        Me.btUpdatepruefen.Location = New System.Drawing.Point(65, 41)
        Me.btUpdatepruefen.Name = "btUpdatepruefen"
        Me.btUpdatepruefen.Size = New System.Drawing.Size(352, 23)
        Me.btUpdatepruefen.TabIndex = 0
        Me.btUpdatepruefen.Text = "neue Version vorhanden?"
        Me.btUpdatepruefen.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(5, 11)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(499, 91)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 6
        Me.PictureBox2.TabStop = False
        '
        'PicZALBEFENLogo
        '
        Me.PicZALBEFENLogo.Image = Global.Safesender.My.Resources.Resources.zalbefen_logo
        Me.PicZALBEFENLogo.Location = New System.Drawing.Point(337, 282)
        Me.PicZALBEFENLogo.Name = "PicZALBEFENLogo"
        Me.PicZALBEFENLogo.Size = New System.Drawing.Size(179, 60)
        Me.PicZALBEFENLogo.TabIndex = 5
        Me.PicZALBEFENLogo.TabStop = False
        '
        'btAbbrechen
        '
        Me.btAbbrechen.Location = New System.Drawing.Point(12, 394)
        Me.btAbbrechen.Name = "btAbbrechen"
        Me.btAbbrechen.Size = New System.Drawing.Size(109, 31)
        Me.btAbbrechen.TabIndex = 4
        Me.btAbbrechen.Text = "Abbrechen"
        Me.btAbbrechen.UseVisualStyleBackColor = True
        '
        'btSpeichern
        '
        Me.btSpeichern.Location = New System.Drawing.Point(381, 395)
        Me.btSpeichern.Name = "btSpeichern"
        Me.btSpeichern.Size = New System.Drawing.Size(116, 31)
        Me.btSpeichern.TabIndex = 3
        Me.btSpeichern.Text = "Speichern"
        Me.btSpeichern.UseVisualStyleBackColor = True
        '
        'ContextMenuSmsTemplate
        '
        Me.ContextMenuSmsTemplate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripSeparator2, Me.ToolStripSmsDatum, Me.ToolStripSmsMailid, Me.ToolStripSmsReceiver, Me.ToolStripSmsKey})
        Me.ContextMenuSmsTemplate.Name = "ContextMenuStrip1"
        Me.ContextMenuSmsTemplate.Size = New System.Drawing.Size(215, 120)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(214, 22)
        Me.ToolStripMenuItem1.Text = "Variablen für TemplateSms"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(211, 6)
        '
        'ToolStripSmsDatum
        '
        Me.ToolStripSmsDatum.Name = "ToolStripSmsDatum"
        Me.ToolStripSmsDatum.Size = New System.Drawing.Size(214, 22)
        Me.ToolStripSmsDatum.Text = "Datum  [Date]  "
        '
        'ToolStripSmsMailid
        '
        Me.ToolStripSmsMailid.Name = "ToolStripSmsMailid"
        Me.ToolStripSmsMailid.Size = New System.Drawing.Size(214, 22)
        Me.ToolStripSmsMailid.Text = "Mailid  [Mailid]"
        '
        'ToolStripSmsReceiver
        '
        Me.ToolStripSmsReceiver.Name = "ToolStripSmsReceiver"
        Me.ToolStripSmsReceiver.Size = New System.Drawing.Size(214, 22)
        Me.ToolStripSmsReceiver.Text = "Empfänger [Receiver]"
        '
        'ToolStripSmsKey
        '
        Me.ToolStripSmsKey.Name = "ToolStripSmsKey"
        Me.ToolStripSmsKey.Size = New System.Drawing.Size(214, 22)
        Me.ToolStripSmsKey.Text = "Schlüssel [Key]"
        '
        'ContextMenuTextTemplate
        '
        Me.ContextMenuTextTemplate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripHinweis, Me.ToolStripSeparator1, Me.ToolStripVarDatum, Me.ToolStripMenuVarMailid, Me.ToolStripMenuVarReceiver})
        Me.ContextMenuTextTemplate.Name = "ContextMenuStrip1"
        Me.ContextMenuTextTemplate.Size = New System.Drawing.Size(214, 98)
        '
        'ToolStripHinweis
        '
        Me.ToolStripHinweis.Name = "ToolStripHinweis"
        Me.ToolStripHinweis.Size = New System.Drawing.Size(213, 22)
        Me.ToolStripHinweis.Text = "Variablen für TemplateText"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(210, 6)
        '
        'ToolStripVarDatum
        '
        Me.ToolStripVarDatum.Name = "ToolStripVarDatum"
        Me.ToolStripVarDatum.Size = New System.Drawing.Size(213, 22)
        Me.ToolStripVarDatum.Text = "Datum  [Date]  "
        '
        'ToolStripMenuVarMailid
        '
        Me.ToolStripMenuVarMailid.Name = "ToolStripMenuVarMailid"
        Me.ToolStripMenuVarMailid.Size = New System.Drawing.Size(213, 22)
        Me.ToolStripMenuVarMailid.Text = "Mailid  [Mailid]"
        '
        'ToolStripMenuVarReceiver
        '
        Me.ToolStripMenuVarReceiver.Name = "ToolStripMenuVarReceiver"
        Me.ToolStripMenuVarReceiver.Size = New System.Drawing.Size(213, 22)
        Me.ToolStripMenuVarReceiver.Text = "Empfänger [Receiver]"
        '
        'Einstellungen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(529, 429)
        Me.Controls.Add(Me.btAbbrechen)
        Me.Controls.Add(Me.btSpeichern)
        Me.Controls.Add(Me.TabControl)
        Me.Font = New System.Drawing.Font("Microsoft New Tai Lue", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "Einstellungen"
        Me.Text = "Einstellungen"
        Me.TabControl.ResumeLayout(False)
        Me.TabAllgemein.ResumeLayout(False)
        Me.TabAllgemein.PerformLayout()
        Me.GrpSmsLizenz.ResumeLayout(False)
        Me.GrpSmsLizenz.PerformLayout()
        Me.GrpLizenz.ResumeLayout(False)
        Me.GrpLizenz.PerformLayout()
        CType(Me.picHilfe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabEinstellungen.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabMasterKey.ResumeLayout(False)
        Me.TabMasterKey.PerformLayout()
        Me.TabProxy.ResumeLayout(False)
        Me.TabProxy.PerformLayout()
        Me.GrpProxy.ResumeLayout(False)
        Me.GrpProxy.PerformLayout()
        CType(Me.numericProxyport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabHistorie.ResumeLayout(False)
        Me.TabPageUeber.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicZALBEFENLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuSmsTemplate.ResumeLayout(False)
        Me.ContextMenuTextTemplate.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabAllgemein As System.Windows.Forms.TabPage
    Friend WithEvents TabEinstellungen As System.Windows.Forms.TabPage
    Friend WithEvents btAbbrechen As System.Windows.Forms.Button
    Friend WithEvents btSpeichern As System.Windows.Forms.Button
    Friend WithEvents TabMasterKey As System.Windows.Forms.TabPage
    Friend WithEvents TabProxy As System.Windows.Forms.TabPage
    Friend WithEvents TabHistorie As System.Windows.Forms.TabPage
    Friend WithEvents TabPageUeber As System.Windows.Forms.TabPage
    Friend WithEvents picHilfe As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GrpSmsLizenz As System.Windows.Forms.GroupBox
    Friend WithEvents lblSmsGuthabenValue As System.Windows.Forms.Label
    Friend WithEvents lblSmsGuthaben As System.Windows.Forms.Label
    Friend WithEvents lLblLizenzInstallieren As System.Windows.Forms.LinkLabel
    Friend WithEvents GrpLizenz As System.Windows.Forms.GroupBox
    Friend WithEvents lblaktiviertfuer As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lLblKundenKonto As System.Windows.Forms.LinkLabel
    Friend WithEvents LblLizenznehmerValue As System.Windows.Forms.Label
    Friend WithEvents lblAktivierteLizenzValue As System.Windows.Forms.Label
    Friend WithEvents lblGesamzLizenzValue As System.Windows.Forms.Label
    Friend WithEvents lblUnternehmen As System.Windows.Forms.Label
    Friend WithEvents lblAktivierteLizenzen As System.Windows.Forms.Label
    Friend WithEvents lblAnzahlLizenzen As System.Windows.Forms.Label
    Friend WithEvents lblAccountnummer As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkAskSaveSend As System.Windows.Forms.CheckBox
    Friend WithEvents lblKeyAnzeigen As System.Windows.Forms.Label
    Friend WithEvents btMasterKeyAendern As System.Windows.Forms.Button
    Friend WithEvents btMaster2Clipboard As System.Windows.Forms.Button
    Friend WithEvents lblMasterKey As System.Windows.Forms.Label
    Friend WithEvents chkMaterSchuesselUse As System.Windows.Forms.CheckBox
    Friend WithEvents txtMasterPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblMasterSchuessel As System.Windows.Forms.Label
    Friend WithEvents chkProxyAktiv As System.Windows.Forms.CheckBox
    Friend WithEvents lblProyhinweis As System.Windows.Forms.Label
    Friend WithEvents GrpProxy As System.Windows.Forms.GroupBox
    Friend WithEvents numericProxyport As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtProPasswort As System.Windows.Forms.TextBox
    Friend WithEvents txtProUser As System.Windows.Forms.TextBox
    Friend WithEvents txtProServer As System.Windows.Forms.TextBox
    Friend WithEvents ChkProxyIndividuell As System.Windows.Forms.CheckBox
    Friend WithEvents ChkProxyDefault As System.Windows.Forms.CheckBox
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PicZALBEFENLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents ContextMenuSmsTemplate As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSmsDatum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSmsMailid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSmsReceiver As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSmsKey As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuTextTemplate As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripHinweis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripVarDatum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuVarMailid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuVarReceiver As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btUpdatepruefen As System.Windows.Forms.Button
End Class
