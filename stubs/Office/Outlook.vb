' Stand-in for the Outlook object model (Microsoft.Office.Interop.Outlook): the types and members the
' add-in calls, named as in the interop assembly. A sent mail is written to the folder Outbox, an item
' moved to the inbox to the folder Inbox, and contacts are read from Kontakte.txt, all under the data
' folder the application is given (see README).
Imports System.Text

Namespace Microsoft.Office.Interop.Outlook

    Public Enum OlAccountType
        olExchange = 0
        olImap = 1
        olPop3 = 2
    End Enum

    Public Enum OlItemType
        olMailItem = 0
    End Enum

    Public Enum OlDefaultFolders
        olFolderInbox = 6
        olFolderContacts = 10
    End Enum

    Public Enum OlMailRecipientType
        olTo = 1
        olCC = 2
        olBCC = 3
    End Enum

    Public Class _Application
        Friend ReadOnly Datenordner As String

        ''' <param name="Datenordner">folder that holds Outbox, Inbox and Kontakte.txt</param>
        ''' <param name="EigeneAdresse">the user's own mail address</param>
        Public Sub New(Datenordner As String, EigeneAdresse As String)
            Me.Datenordner = Datenordner
            Session = New [NameSpace](Me, EigeneAdresse)
        End Sub

        Public ReadOnly Property Session As [NameSpace]
        ''' <summary>
        ''' In Outlook, ActiveInspector is a method that returns the window in front; here it is a
        ''' property that stays Nothing until a caller sets it.
        ''' </summary>
        Public Property ActiveInspector As _Inspector

        ''' <summary>
        ''' ItemType is ignored, so every call gives a MailItem, where Outlook creates the type
        ''' asked for.
        ''' </summary>
        Public Function CreateItem(ItemType As OlItemType) As Object
            Return New MailItem(Me)
        End Function

        ''' <summary>
        ''' Ends the Windows Forms message loop of this process instead of closing Outlook.
        ''' </summary>
        Public Sub Quit()
            System.Windows.Forms.Application.Exit()
        End Sub
    End Class

    Public Class _Inspector
        Public Property CurrentItem As Object
    End Class

    Public Class [NameSpace]
        Private ReadOnly App As _Application

        Friend Sub New(App As _Application, EigeneAdresse As String)
            Me.App = App
            CurrentUser = New Recipient(EigeneAdresse, OlMailRecipientType.olTo)
            DefaultStore = New Store(Me)
        End Sub

        Public ReadOnly Property CurrentUser As Recipient
        Public ReadOnly Property DefaultStore As Store

        Public Function GetDefaultFolder(FolderType As OlDefaultFolders) As MAPIFolder
            Dim Name As String = If(FolderType = OlDefaultFolders.olFolderInbox, "Inbox", "Kontakte.txt")
            Return New MAPIFolder(IO.Path.Combine(App.Datenordner, Name))
        End Function
    End Class

    Public Class Store
        Friend Sub New(Session As [NameSpace])
            Me.Session = Session
        End Sub

        Public ReadOnly Property Session As [NameSpace]
    End Class

    Public Class Account
        ''' <summary>
        ''' Always olImap unless a caller sets it, where Outlook reports the account's real type.
        ''' </summary>
        Public Property AccountType As OlAccountType = OlAccountType.olImap
        Public Property SmtpAddress As String
    End Class

    ''' <summary>The inbox is a folder on disk; the contacts folder is the file Kontakte.txt, one
    ''' contact a line: first name;last name;mobile number.</summary>
    Public Class MAPIFolder
        Friend ReadOnly Pfad As String

        Friend Sub New(Pfad As String)
            Me.Pfad = Pfad
        End Sub

        ''' <summary>
        ''' Only a file is read, so the inbox, which is a folder here, always gives an empty list,
        ''' unlike Outlook. Lines with fewer than three fields are skipped.
        ''' </summary>
        Public ReadOnly Property Items As Items
            Get
                Dim Liste As New Items
                If IO.File.Exists(Pfad) Then
                    For Each Zeile As String In IO.File.ReadAllLines(Pfad, Encoding.UTF8)
                        Dim Teile() As String = Zeile.Split(";"c)
                        If Teile.Length >= 3 Then Liste.Add(New ContactItem With {.FirstName = Teile(0), .LastName = Teile(1), .MobileTelephoneNumber = Teile(2)})
                    Next
                End If
                Return Liste
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A zero-based list, unlike Outlook's collections, which start at index 1. The same holds for
    ''' Recipients and Attachments.
    ''' </summary>
    Public Class Items
        Inherits List(Of Object)
    End Class

    Public Class ContactItem
        Public Property FirstName As String
        Public Property LastName As String
        Public Property MobileTelephoneNumber As String
    End Class

    Public Class PropertyAccessor
        Private ReadOnly Adresse As String

        Friend Sub New(Adresse As String)
            Me.Adresse = Adresse
        End Sub

        ''' <summary>Answers the SMTP address for the tags 0x39FE001E, 0x39FE001F and 0x3003001F.</summary>
        Public Function GetProperty(SchemaName As String) As Object
            Select Case SchemaName.Substring(SchemaName.LastIndexOf("/"c) + 1).ToUpperInvariant
                Case "0X39FE001E", "0X39FE001F", "0X3003001F"
                    Return Adresse
            End Select
            ' Every tag but the three above throws ArgumentException here; Outlook would raise a
            ' COM exception for a property it cannot read.
            Throw New ArgumentException("Eigenschaft nicht vorhanden: " & SchemaName)
        End Function
    End Class

    Public Class Recipient
        Friend Sub New(Address As String, Type As OlMailRecipientType)
            Me.Address = Address
            Me.Type = Type
        End Sub

        Public ReadOnly Property Address As String
        Public ReadOnly Property Type As OlMailRecipientType
        Public Property Resolved As Boolean

        Public ReadOnly Property PropertyAccessor As PropertyAccessor
            Get
                Return New PropertyAccessor(Address)
            End Get
        End Property

        ''' <summary>
        ''' Resolves whenever the address contains "@", without the address book Outlook consults.
        ''' </summary>
        Public Function Resolve() As Boolean
            Resolved = Address.Contains("@")
            Return Resolved
        End Function
    End Class

    Public Class Recipients
        Inherits List(Of Recipient)
    End Class

    Public Class Attachment
        Friend ReadOnly Quelle As String

        Friend Sub New(Quelle As String)
            Me.Quelle = Quelle
        End Sub

        Public ReadOnly Property FileName As String
            Get
                Return IO.Path.GetFileName(Quelle)
            End Get
        End Property

        ''' <summary>
        ''' Copies from the source path only now, so that file must still exist; Outlook keeps its
        ''' own copy from the call to Add.
        ''' </summary>
        Public Sub SaveAsFile(Pfad As String)
            IO.File.Copy(Quelle, Pfad, True)
        End Sub
    End Class

    Public Class Attachments
        Inherits List(Of Attachment)

        Public Overloads Function Add(Source As Object) As Attachment
            Dim Anhang As New Attachment(CStr(Source))
            MyBase.Add(Anhang)
            Return Anhang
        End Function
    End Class

    Public Class _MailItem
        Private ReadOnly App As _Application

        Friend Sub New(App As _Application)
            Me.App = App
            SendUsingAccount = New Account With {.SmtpAddress = App.Session.CurrentUser.Address}
            SenderEmailAddress = App.Session.CurrentUser.Address
        End Sub

        Public ReadOnly Property Recipients As New Recipients
        Public ReadOnly Property Attachments As New Attachments
        Public Property Subject As String
        Public Property Body As String
        Public Property HTMLBody As String
        Public Property SendUsingAccount As Account
        Public Property SenderEmailAddress As String

        Public ReadOnly Property Session As [NameSpace]
            Get
                Return App.Session
            End Get
        End Property

        Public Property [To] As String
            Get
                Return Adressen(OlMailRecipientType.olTo)
            End Get
            Set(value As String)
                AdressenSetzen(OlMailRecipientType.olTo, value)
            End Set
        End Property

        Public Property CC As String
            Get
                Return Adressen(OlMailRecipientType.olCC)
            End Get
            Set(value As String)
                AdressenSetzen(OlMailRecipientType.olCC, value)
            End Set
        End Property

        Public Property BCC As String
            Get
                Return Adressen(OlMailRecipientType.olBCC)
            End Get
            Set(value As String)
                AdressenSetzen(OlMailRecipientType.olBCC, value)
            End Set
        End Property

        ''' <summary>Nothing when there is none, as in Outlook; several are joined with "; ".</summary>
        Private Function Adressen(Typ As OlMailRecipientType) As String
            Dim Liste = Recipients.FindAll(Function(r) r.Type = Typ).ConvertAll(Function(r) r.Address)
            Return If(Liste.Count = 0, Nothing, String.Join("; ", Liste))
        End Function

        Private Sub AdressenSetzen(Typ As OlMailRecipientType, Wert As String)
            Recipients.RemoveAll(Function(r) r.Type = Typ)
            For Each Adresse As String In If(Wert, "").Split({";"c, ","c}, StringSplitOptions.RemoveEmptyEntries)
                If Adresse.Trim <> "" Then Recipients.Add(New Recipient(Adresse.Trim, Typ))
            Next
        End Sub

        ''' <summary>Writes the mail into the Outbox folder.</summary>
        Public Sub Send()
            Ablegen(IO.Path.Combine(App.Datenordner, "Outbox"))
        End Sub

        ''' <summary>Writes the mail into the given folder (the inbox).</summary>
        Public Function Move(DestFldr As MAPIFolder) As Object
            Ablegen(DestFldr.Pfad)
            Return Me
        End Function

        ''' <summary>One subfolder a mail: Mail.txt with headers and body, and the attachment files.</summary>
        Private Sub Ablegen(Ordner As String)
            Dim Ziel As String = IO.Path.Combine(Ordner, Date.Now.ToString("yyyyMMdd-HHmmss-fff") & "-" & Guid.NewGuid.ToString("N").Substring(0, 6))
            IO.Directory.CreateDirectory(Ziel)
            Dim Text As New StringBuilder
            Text.AppendLine("Von: " & SenderEmailAddress)
            Text.AppendLine("An: " & [To])
            Text.AppendLine("CC: " & CC)
            Text.AppendLine("BCC: " & BCC)
            Text.AppendLine("Betreff: " & Subject)
            Text.AppendLine("Anhänge: " & String.Join("; ", Attachments.ConvertAll(Function(a) a.FileName)))
            Text.AppendLine()
            Text.AppendLine(If(String.IsNullOrEmpty(HTMLBody), Body, HTMLBody))
            IO.File.WriteAllText(IO.Path.Combine(Ziel, "Mail.txt"), Text.ToString)
            For Each Anhang As Attachment In Attachments
                Anhang.SaveAsFile(IO.Path.Combine(Ziel, Anhang.FileName))
            Next
        End Sub
    End Class

    Public Class MailItem
        Inherits _MailItem

        Friend Sub New(App As _Application)
            MyBase.New(App)
        End Sub
    End Class

End Namespace
