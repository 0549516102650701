' The host example: stands in for Outlook loading the add-in. It loads Safesender.dll, creates the class
' whose ProgId is SafeSender.AddinModule (as Office finds an add-in), sets HostApplication, raises
' AddinStartupComplete and Startup, and shows one compose window with a button for each ribbon button.
' Call: Office.exe <path of Safesender.dll> [own mail address]
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop.Outlook

Public Module Host

    ''' <summary>Data folder of the Outlook stand-in: Outbox, Inbox and Kontakte.txt.</summary>
    Public ReadOnly Property Datenordner As String
        Get
            Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "OutlookStandIn")
        End Get
    End Property

    Public Sub Main(args() As String)
        If args.Length < 1 Then
            Console.Error.WriteLine("Aufruf: Office.exe <Pfad zu Safesender.dll> [eigene Mailadresse]")
            Environment.Exit(2)
        End If
        ' As the add-in loader of Office, the add-in runs in an AppDomain of its own whose base is the
        ' add-in's folder: its assemblies are found there, and it has no entry assembly.
        Dim Domaene As AppDomain = AppDomain.CreateDomain("SafeSender", Nothing,
            New AppDomainSetup With {.ApplicationBase = IO.Path.GetDirectoryName(IO.Path.GetFullPath(args(0)))})
        CType(Domaene.CreateInstanceAndUnwrap(GetType(Starter).Assembly.FullName, GetType(Starter).FullName), Starter).Starten(args)
    End Sub

    ''' <summary>Creates the add-in as Office does and raises its start events.</summary>
    Public Function AddinStarten(DllPfad As String, App As _Application) As ADXAddinModule
        Dim Typ As Type = Array.Find(Assembly.LoadFrom(IO.Path.GetFullPath(DllPfad)).GetExportedTypes,
            Function(t) t.GetCustomAttributes(GetType(ProgIdAttribute), False).Cast(Of ProgIdAttribute).Any(Function(p) p.Value = "SafeSender.AddinModule"))
        Dim Modul As ADXAddinModule = CType(Activator.CreateInstance(Typ), ADXAddinModule)
        Modul.HostApplication = App
        Modul.RaiseAddinStartupComplete()
        For Each Ereignisse In Komponenten(Of ADXOutlookAppEvents)(Modul)
            Ereignisse.RaiseStartup()
        Next
        Return Modul
    End Function

    Public Function Komponenten(Of T)(Modul As ADXAddinModule) As List(Of T)
        Return Modul.GetContainer.Components.OfType(Of T).ToList
    End Function

End Module

''' <summary>Starts Outlook with the add-in inside the add-in's AppDomain.</summary>
Public Class Starter
    Inherits MarshalByRefObject

    Public Sub Starten(args() As String)
        Dim App As New _Application(Host.Datenordner, If(args.Length > 1, args(1), "ich@example.org"))
        Application.Run(New Verfassen(Host.AddinStarten(args(0), App), App))
    End Sub
End Class

''' <summary>The compose window: one mail, a button per ribbon button, and a plain "Senden".</summary>
Public Class Verfassen
    Inherits Form

    Public ReadOnly txtAn As New TextBox, txtCC As New TextBox, txtBCC As New TextBox, txtBetreff As New TextBox
    Public ReadOnly txtText As New TextBox With {.Multiline = True, .Height = 120, .ScrollBars = ScrollBars.Vertical}
    Public ReadOnly txtAnhang As New TextBox
    Public ReadOnly lstAnhaenge As New ListBox With {.Height = 60}
    Public ReadOnly btSenden As New Button With {.Text = "Senden"}
    Private ReadOnly Modul As ADXAddinModule
    Private ReadOnly App As _Application

    Public Sub New(Modul As ADXAddinModule, App As _Application)
        Me.Modul = Modul
        Me.App = App
        Text = "Neue E-Mail - " & Modul.AddinName
        Width = 560
        Height = 600
        Dim Fluss As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoScroll = True}
        Dim Leiste As New FlowLayoutPanel With {.AutoSize = True}
        For Each Knopf As ADXRibbonButton In Host.Komponenten(Of ADXRibbonButton)(Modul)
            Dim b As New Button With {.Text = Knopf.Caption, .AutoSize = True}
            AddHandler b.Click, Sub() Klicken(Knopf)
            Leiste.Controls.Add(b)
        Next
        Fluss.Controls.Add(Leiste)
        For Each Feld In {("An", txtAn), ("CC", txtCC), ("BCC", txtBCC), ("Betreff", txtBetreff), ("Text", txtText), ("Anhang (Pfad)", txtAnhang)}
            Fluss.Controls.Add(New Label With {.Text = Feld.Item1, .AutoSize = True})
            Feld.Item2.Width = 520
            Fluss.Controls.Add(Feld.Item2)
        Next
        Dim btAnhang As New Button With {.Text = "Anhang hinzufügen", .AutoSize = True}
        AddHandler btAnhang.Click, Sub()
                                       If IO.File.Exists(txtAnhang.Text) Then lstAnhaenge.Items.Add(IO.Path.GetFullPath(txtAnhang.Text)) : txtAnhang.Clear()
                                   End Sub
        lstAnhaenge.Width = 520
        Fluss.Controls.AddRange({btAnhang, lstAnhaenge, btSenden})
        AddHandler btSenden.Click, AddressOf Senden
        Controls.Add(Fluss)
    End Sub

    ''' <summary>The mail as the window shows it, open in the active inspector.</summary>
    Public Function Mail() As MailItem
        Dim m As MailItem = CType(App.CreateItem(OlItemType.olMailItem), MailItem)
        m.To = txtAn.Text
        m.CC = txtCC.Text
        m.BCC = txtBCC.Text
        m.Subject = txtBetreff.Text
        m.Body = txtText.Text
        For Each Pfad As String In lstAnhaenge.Items
            m.Attachments.Add(Pfad)
        Next
        App.ActiveInspector = New _Inspector With {.CurrentItem = m}
        Return m
    End Function

    Private Sub Klicken(Knopf As ADXRibbonButton)
        Mail()
        Knopf.RaiseClick()
    End Sub

    ''' <summary>Raises ItemSend and sends unless a handler cancelled.</summary>
    Private Sub Senden()
        Dim m As MailItem = Mail()
        Dim e As New ADXOlItemSendEventArgs(m)
        For Each Ereignisse In Host.Komponenten(Of ADXOutlookAppEvents)(Modul)
            Ereignisse.RaiseItemSend(e)
        Next
        If Not e.Cancel Then
            m.Send()
            Close()
        End If
    End Sub

End Class
