''' <summary>
''' Member names of Icons become ImageList keys through ToString &amp; ".png".
''' </summary>
Public Module Enums

    Public Enum Icons
        safesender_einstellungen_32x32
        safesender_einstellungen_64x64
        safesender_hilfe_32x32
        safesender_lizenz_32x32
        safesender_lizenz_64x64
        safesender_schluessel_64x64
        safesender_senden_32x32
        safesender_senden_64x64
        safesender_sms_32x32
        safesender_sms_64x64
    End Enum

    ''' <summary>
    ''' The order matters: Send disables SMS for every type after Nfr.
    ''' </summary>
    Public Enum LizenzTyp
        Kunde
        Demo
        Nfr
        DemoAbgelaufen
        Gesperrt
        Unbekannt
    End Enum

    ''' <summary>
    ''' Function codes the licence server is called with; they go out as numbers.
    ''' </summary>
    Public Enum ehttpFunctions
        LicAccountExists
        LicAccountLizenzTyp
        LicAccountDemoTageRest
        LicAccountEMailExist
        LicAccountRegistrated
        LicAccountRegistration
        LicAddressFirma
        LicGetProductRegistration
        LicGetProductLizenzExists
        LicGetProductLizenzAll
        LicGetProductLizenzUsed
        LicGetProductLizenzFree
        LicUserActivation
        LicUserActivated
        LicSmsAccountExists
        LicSmsSendKontoStand
        LicSmsSend
    End Enum

    Public Enum Produkte
        Safesender = 1
    End Enum

End Module
