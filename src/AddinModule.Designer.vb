Partial Public Class AddinModule
#Region " Add-in Express automatic code "

    ' Required by Add-in Express - do not modify
    ' the methods within this region

    Private components As System.ComponentModel.IContainer

    Public Overrides Function GetContainer() As System.ComponentModel.IContainer
        If components Is Nothing Then _
            components = New System.ComponentModel.Container
        GetContainer = components
    End Function

    <Global.System.Runtime.InteropServices.ComRegisterFunctionAttribute()> _
    Public Shared Sub AddinRegister(ByVal t As Type)
        AddinExpress.MSO.ADXAddinModule.ADXRegister(t)
    End Sub

    <Global.System.Runtime.InteropServices.ComUnregisterFunctionAttribute()> _
    Public Shared Sub AddinUnregister(ByVal t As Type)
        AddinExpress.MSO.ADXAddinModule.ADXUnregister(t)
    End Sub

    Public Overloads Overrides Sub UninstallControls()
        MyBase.UninstallControls()
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddinModule))
        Me.adxOutlookEvents = New AddinExpress.MSO.ADXOutlookAppEvents(Me.components)
        Me.AdxRibbonTabSafeSender = New AddinExpress.MSO.ADXRibbonTab(Me.components)
        Me.AdxRibbonGroup2 = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.AdxRibbonBtSenden = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ImageListeIcon = New System.Windows.Forms.ImageList(Me.components)
        Me.AdxRibbonTabConfig = New AddinExpress.MSO.ADXRibbonTab(Me.components)
        Me.AdxRibbonGrpConfig = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.AdxRibbonBtEinstellungen = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonBtSMS = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonHilfe = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        '
        'AdxRibbonTabSafeSender
        '
        Me.AdxRibbonTabSafeSender.Caption = "Safesender.de"
        Me.AdxRibbonTabSafeSender.Controls.Add(Me.AdxRibbonGroup2)
        Me.AdxRibbonTabSafeSender.Id = "adxRibbonTab_8dac6bad7d9d430c8205e9db51ee6db2"
        Me.AdxRibbonTabSafeSender.IdMso = "TabNewMailMessage"
        Me.AdxRibbonTabSafeSender.Ribbons = CType((AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose), AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonGroup2
        '
        Me.AdxRibbonGroup2.Caption = " "
        Me.AdxRibbonGroup2.Controls.Add(Me.AdxRibbonBtSenden)
        Me.AdxRibbonGroup2.Id = "adxRibbonGroup_3bbad9fcc2e74cf7ad59e073f071b60e"
        Me.AdxRibbonGroup2.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroup2.InsertBeforeId = "GroupSend"
        Me.AdxRibbonGroup2.Ribbons = CType((AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose), AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonBtSenden
        '
        Me.AdxRibbonBtSenden.Caption = "sicher senden"
        Me.AdxRibbonBtSenden.Id = "adxRibbonButton_cc5aa318569c469a80bc41a5093830b5"
        Me.AdxRibbonBtSenden.Image = 30
        Me.AdxRibbonBtSenden.ImageList = Me.ImageListeIcon
        Me.AdxRibbonBtSenden.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonBtSenden.Ribbons = CType((AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose), AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonBtSenden.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'ImageListeIcon
        '
        Me.ImageListeIcon.ImageStream = CType(resources.GetObject("ImageListeIcon.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListeIcon.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListeIcon.Images.SetKeyName(0, "safesender_aktualisieren_16x16.png")
        Me.ImageListeIcon.Images.SetKeyName(1, "safesender_einstellungen_16x16.png")
        Me.ImageListeIcon.Images.SetKeyName(2, "safesender_hilfe_16x16.png")
        Me.ImageListeIcon.Images.SetKeyName(3, "safesender_info_16x16.png")
        Me.ImageListeIcon.Images.SetKeyName(4, "safesender_lizenz_16x16.png")
        Me.ImageListeIcon.Images.SetKeyName(5, "safesender_schluessel_16x16.png")
        Me.ImageListeIcon.Images.SetKeyName(6, "safesender_senden_16x16.png")
        Me.ImageListeIcon.Images.SetKeyName(7, "safesender_sms_16x16.png")
        Me.ImageListeIcon.Images.SetKeyName(8, "safesender_aktualisieren_32x32.png")
        Me.ImageListeIcon.Images.SetKeyName(9, "safesender_einstellungen_32x32.png")
        Me.ImageListeIcon.Images.SetKeyName(10, "safesender_hilfe_32x32.png")
        Me.ImageListeIcon.Images.SetKeyName(11, "safesender_info_32x32.png")
        Me.ImageListeIcon.Images.SetKeyName(12, "safesender_lizenz_32x32.png")
        Me.ImageListeIcon.Images.SetKeyName(13, "safesender_schluessel_32x32.png")
        Me.ImageListeIcon.Images.SetKeyName(14, "safesender_senden_32x32.png")
        Me.ImageListeIcon.Images.SetKeyName(15, "safesender_sms_32x32.png")
        Me.ImageListeIcon.Images.SetKeyName(16, "safesender_aktualisieren_64x64.png")
        Me.ImageListeIcon.Images.SetKeyName(17, "safesender_einstellungen_64x64.png")
        Me.ImageListeIcon.Images.SetKeyName(18, "safesender_hilfe_64x64.png")
        Me.ImageListeIcon.Images.SetKeyName(19, "safesender_info_64x64.png")
        Me.ImageListeIcon.Images.SetKeyName(20, "safesender_lizenz_64x64.png")
        Me.ImageListeIcon.Images.SetKeyName(21, "safesender_schluessel_64x64.png")
        Me.ImageListeIcon.Images.SetKeyName(22, "safesender_senden_64x64.png")
        Me.ImageListeIcon.Images.SetKeyName(23, "safesender_sms_64x64.png")
        Me.ImageListeIcon.Images.SetKeyName(24, "safesender_aktualisieren_160x160.png")
        Me.ImageListeIcon.Images.SetKeyName(25, "safesender_einstellungen_160x160.png")
        Me.ImageListeIcon.Images.SetKeyName(26, "safesender_hilfe_160x160.png")
        Me.ImageListeIcon.Images.SetKeyName(27, "safesender_info_160x160.png")
        Me.ImageListeIcon.Images.SetKeyName(28, "safesender_lizenz_160x160.png")
        Me.ImageListeIcon.Images.SetKeyName(29, "safesender_schluessel_160x160.png")
        Me.ImageListeIcon.Images.SetKeyName(30, "safesender_senden_160x160.png")
        Me.ImageListeIcon.Images.SetKeyName(31, "safesender_sms_160x160.png")
        Me.ImageListeIcon.Images.SetKeyName(32, "ZALBEFEN_LOGO_klein.jpg")
        Me.ImageListeIcon.Images.SetKeyName(33, "LOGO_sms_ware_160x38.gif")
        '
        'AdxRibbonTabConfig
        '
        Me.AdxRibbonTabConfig.Caption = "Safesender.de"
        Me.AdxRibbonTabConfig.Controls.Add(Me.AdxRibbonGrpConfig)
        Me.AdxRibbonTabConfig.Id = "adxRibbonTab_93e70c5519524f219bbecab103d15256"
        Me.AdxRibbonTabConfig.Ribbons = CType((AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose), AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonGrpConfig
        '
        Me.AdxRibbonGrpConfig.Caption = "Konfiguration"
        Me.AdxRibbonGrpConfig.Controls.Add(Me.AdxRibbonBtEinstellungen)
        Me.AdxRibbonGrpConfig.Controls.Add(Me.AdxRibbonBtSMS)
        Me.AdxRibbonGrpConfig.Controls.Add(Me.AdxRibbonHilfe)
        Me.AdxRibbonGrpConfig.Id = "adxRibbonGroup_588dc84abfeb4d6bbe170570c04f4072"
        Me.AdxRibbonGrpConfig.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGrpConfig.Ribbons = CType((AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose), AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonBtEinstellungen
        '
        Me.AdxRibbonBtEinstellungen.Caption = "Einstellungen"
        Me.AdxRibbonBtEinstellungen.Id = "adxRibbonButton_251407c1027b4606832cfb7f27cc0e18"
        Me.AdxRibbonBtEinstellungen.Image = 25
        Me.AdxRibbonBtEinstellungen.ImageList = Me.ImageListeIcon
        Me.AdxRibbonBtEinstellungen.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonBtEinstellungen.Ribbons = CType((AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose), AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonBtEinstellungen.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'AdxRibbonBtSMS
        '
        Me.AdxRibbonBtSMS.Caption = "SMS-senden"
        Me.AdxRibbonBtSMS.Id = "adxRibbonButton_29ea898e3e474544a7e707a8ba2f419a"
        Me.AdxRibbonBtSMS.Image = 23
        Me.AdxRibbonBtSMS.ImageList = Me.ImageListeIcon
        Me.AdxRibbonBtSMS.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonBtSMS.Ribbons = CType((AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose), AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonBtSMS.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'AdxRibbonHilfe
        '
        Me.AdxRibbonHilfe.Caption = "Hilfe"
        Me.AdxRibbonHilfe.Id = "adxRibbonButton_c2a96f60b05345279fd026d8174bba12"
        Me.AdxRibbonHilfe.Image = 26
        Me.AdxRibbonHilfe.ImageList = Me.ImageListeIcon
        Me.AdxRibbonHilfe.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonHilfe.Ribbons = CType((AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose), AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonHilfe.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'AddinModule
        '
        Me.AddinName = "SafeSender"
        Me.RegisterForAllUsers = True
        Me.SupportedApps = AddinExpress.MSO.ADXOfficeHostApp.ohaOutlook
    End Sub

    Friend WithEvents AdxRibbonTabConfig As AddinExpress.MSO.ADXRibbonTab
    Friend WithEvents AdxRibbonGroup2 As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents AdxRibbonBtSenden As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonGrpConfig As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents AdxRibbonBtEinstellungen As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonTabSafeSender As AddinExpress.MSO.ADXRibbonTab
    Friend WithEvents adxOutlookEvents As AddinExpress.MSO.ADXOutlookAppEvents
    Private iniSettings As IniSettings
    Private Log As tools.log
    Friend WithEvents ImageListeIcon As System.Windows.Forms.ImageList
    Friend WithEvents AdxRibbonBtSMS As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonHilfe As AddinExpress.MSO.ADXRibbonButton
#End Region
End Class
