Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Safesender.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _256_colors() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_256_colors", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property zalbefen_logo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zalbefen_logo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property Datenblatt_Safesender() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Datenblatt_Safesender", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dialog_error() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dialog_error", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dialog_information() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dialog_information", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dialog_ok() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dialog_ok", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge.
        '''</summary>
        Friend ReadOnly Property MailBody() As String
            Get
                Return ResourceManager.GetString("MailBody", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Dear{5} | {6}{7}{8}{9}{12}{13}{14}{15} | Die nachfolgenden Dateien sind gesichert | per | eMail | Versendet {10} Zur Kenntnisnahme. | {0} &lt;font face=&apos;Calibri&apos; s [Rest der Zeichenfolge wurde abgeschnitten]&quot;; ähnelt.
        '''</summary>
        Friend ReadOnly Property Mailbodyhtml() As String
            Get
                Return ResourceManager.GetString("Mailbodyhtml", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &lt;!DOCTYPE html PUBLIC &quot;-//W3C//DTD HTML 4.01 Transitional//EN&quot; &quot;http://www.w3.org/TR/html4/loose.dtd&quot;&gt;
        '''&lt;html&gt;
        '''&lt;head&gt;
        '''	&lt;meta name=&quot;generator&quot; content=&quot;Windows Rich Text Converter Version 0.10.4&quot;&gt;
        '''	&lt;title&gt;&lt;/title&gt;
        '''	&lt;meta http-equiv=&quot;content-type&quot; content=&quot;text/html; charset=utf-8&quot;&gt;
        '''&lt;/head&gt;
        '''&lt;body lang=&quot;de-DE&quot; style=&apos;math-font-family:Calibri&apos;&gt;
        '''&lt;font face=&quot;Calibri&quot;&gt;Guten Tag&lt;/font&gt;&lt;/body&gt;
        '''&lt;body lang=&quot;de-DE&quot; style=&apos;math-font-family:Calibri&apos;&gt;
        '''&lt;font face=&quot;Calibri&quot;&gt;{19}&lt;/font&gt;&lt;/body&gt;
        '''&lt;body lang=&quot;de-DE&quot; style=&apos;math-font-f [Rest der Zeichenfolge wurde abgeschnitten]&quot;; ähnelt.
        '''</summary>
        Friend ReadOnly Property MailbodyPassworthtml() As String
            Get
                Return ResourceManager.GetString("MailbodyPassworthtml", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die {\rtf1\ansi\ansicpg1252\uc1\richedstyles\deff0\stshfdbch37\stshfloch37\stshfhich37\stshfbi37\deflang1031\deflangfe1031{\fonttbl{\f0\fswiss\fcharset0\fprq2 Calibri;}{\f1\fdecor Wingdings;}{\f2\fmodern\fcharset128\fprq1 MS Mincho;}{\f3\fmodern\fcharset238\fprq1 MS Mincho Special Charset (0xEE);}}
        '''{\*\generator Riched20 10.0.10586}\viewkind4\uc1 
        '''\pard\widctlpar\sa200\sl276\slmult1\ltrpar\lang7\f0\fs22 Guten 
        '''Tag \par
        '''\lang1031 Safesender beantragt eine Mail-Lizenz f\'fcr:\lang7 
        '''\par
        '''Ihre Anmeldung an Safesender k\'f6nnen Sie mit dieser Email best\'e4tigen.} ähnelt.
        '''</summary>
        Friend ReadOnly Property MailbodyPasswortRtf() As String
            Get
                Return ResourceManager.GetString("MailbodyPasswortRtf", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge.
        '''</summary>
        Friend ReadOnly Property MailBodyPassworttxt() As String
            Get
                Return ResourceManager.GetString("MailBodyPassworttxt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &lt;body&gt;
        '''	&lt;p&gt;
        '''	Dear{5} | &lt;/br&gt;{6}{7}{8}{9}{12}{13}{14}{15}&lt;/br&gt;
        '''Die nachfolgenden Dateien sind gesichert {19}&lt;/br&gt;
        '''Versendet {10}
        '''	&lt;/p&gt;
        '''	&lt;p&gt;
        '''		Zur Kenntnisnahme.
        '''	&lt;/p&gt;
        '''	&lt;p&gt;
        '''		{0}
        '''	&lt;/p&gt;
        '''&lt;/body&gt;
        '''</summary>
        Friend ReadOnly Property Mailbodyrtf() As String
            Get
                Return ResourceManager.GetString("Mailbodyrtf", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property PdfBody() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PdfBody", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property schloss_safesender_64pixel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("schloss_safesender_64pixel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge.
        '''</summary>
        Friend ReadOnly Property SmsBody() As String
            Get
                Return ResourceManager.GetString("SmsBody", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property template_demo() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("template_demo", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge.
        '''</summary>
        Friend ReadOnly Property template_demo_txt() As String
            Get
                Return ResourceManager.GetString("template_demo_txt", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
