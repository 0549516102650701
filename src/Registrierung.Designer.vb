<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Registrierung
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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmbLand = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtEMail2 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtEMail = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtTelefon = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtNachname = New System.Windows.Forms.TextBox()
        Me.txtOrt = New System.Windows.Forms.TextBox()
        Me.txtPlz = New System.Windows.Forms.TextBox()
        Me.txtStrasse = New System.Windows.Forms.TextBox()
        Me.txtVorname = New System.Windows.Forms.TextBox()
        Me.txtFirma = New System.Windows.Forms.TextBox()
        Me.lblWelcomeErlauterung = New System.Windows.Forms.Label()
        Me.lblWelcomeHinweis = New System.Windows.Forms.Label()
        Me.btRegistrieren = New System.Windows.Forms.Button()
        Me.btAbbrechen = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbLand)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtEMail2)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtEMail)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtTelefon)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtNachname)
        Me.GroupBox2.Controls.Add(Me.txtOrt)
        Me.GroupBox2.Controls.Add(Me.txtPlz)
        Me.GroupBox2.Controls.Add(Me.txtStrasse)
        Me.GroupBox2.Controls.Add(Me.txtVorname)
        Me.GroupBox2.Controls.Add(Me.txtFirma)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(44, 100)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(437, 320)
        Me.GroupBox2.TabIndex = 24
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Registrierungsdaten"
        '
        'cmbLand
        '
        Me.cmbLand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLand.FormattingEnabled = True
        Me.cmbLand.Items.AddRange(New Object() {"Deutschland", "Österreich", "Schweiz"})
        Me.cmbLand.Location = New System.Drawing.Point(171, 200)
        Me.cmbLand.Name = "cmbLand"
        Me.cmbLand.Size = New System.Drawing.Size(221, 23)
        Me.cmbLand.TabIndex = 20
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 203)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 13)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Land"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 280)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "E-Mail wiederholen*"
        '
        'txtEMail2
        '
        Me.txtEMail2.Location = New System.Drawing.Point(171, 273)
        Me.txtEMail2.MaxLength = 40
        Me.txtEMail2.Name = "txtEMail2"
        Me.txtEMail2.Size = New System.Drawing.Size(223, 22)
        Me.txtEMail2.TabIndex = 11
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(15, 246)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(81, 13)
        Me.Label13.TabIndex = 16
        Me.Label13.Text = "E-Mail-Adresse*"
        '
        'txtEMail
        '
        Me.txtEMail.Location = New System.Drawing.Point(171, 239)
        Me.txtEMail.MaxLength = 40
        Me.txtEMail.Name = "txtEMail"
        Me.txtEMail.Size = New System.Drawing.Size(223, 22)
        Me.txtEMail.TabIndex = 10
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(15, 170)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 13)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Telefon:"
        '
        'txtTelefon
        '
        Me.txtTelefon.Location = New System.Drawing.Point(171, 163)
        Me.txtTelefon.MaxLength = 20
        Me.txtTelefon.Name = "txtTelefon"
        Me.txtTelefon.Size = New System.Drawing.Size(223, 22)
        Me.txtTelefon.TabIndex = 9
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(15, 135)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(69, 13)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "PLZ und Ort*"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(15, 104)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(42, 13)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Straße*"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(15, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(106, 13)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Vor- und Nachname*"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(15, 42)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(36, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Firma*"
        '
        'txtNachname
        '
        Me.txtNachname.Location = New System.Drawing.Point(278, 66)
        Me.txtNachname.MaxLength = 30
        Me.txtNachname.Name = "txtNachname"
        Me.txtNachname.Size = New System.Drawing.Size(116, 22)
        Me.txtNachname.TabIndex = 4
        '
        'txtOrt
        '
        Me.txtOrt.Location = New System.Drawing.Point(249, 128)
        Me.txtOrt.MaxLength = 30
        Me.txtOrt.Name = "txtOrt"
        Me.txtOrt.Size = New System.Drawing.Size(145, 22)
        Me.txtOrt.TabIndex = 7
        '
        'txtPlz
        '
        Me.txtPlz.Location = New System.Drawing.Point(171, 128)
        Me.txtPlz.MaxLength = 5
        Me.txtPlz.Name = "txtPlz"
        Me.txtPlz.Size = New System.Drawing.Size(72, 22)
        Me.txtPlz.TabIndex = 6
        '
        'txtStrasse
        '
        Me.txtStrasse.Location = New System.Drawing.Point(171, 97)
        Me.txtStrasse.MaxLength = 40
        Me.txtStrasse.Name = "txtStrasse"
        Me.txtStrasse.Size = New System.Drawing.Size(223, 22)
        Me.txtStrasse.TabIndex = 5
        '
        'txtVorname
        '
        Me.txtVorname.Location = New System.Drawing.Point(171, 66)
        Me.txtVorname.MaxLength = 30
        Me.txtVorname.Name = "txtVorname"
        Me.txtVorname.Size = New System.Drawing.Size(101, 22)
        Me.txtVorname.TabIndex = 3
        '
        'txtFirma
        '
        Me.txtFirma.Location = New System.Drawing.Point(171, 35)
        Me.txtFirma.MaxLength = 50
        Me.txtFirma.Name = "txtFirma"
        Me.txtFirma.Size = New System.Drawing.Size(223, 22)
        Me.txtFirma.TabIndex = 2
        '
        'lblWelcomeErlauterung
        '
        Me.lblWelcomeErlauterung.ForeColor = System.Drawing.Color.Black
        Me.lblWelcomeErlauterung.Location = New System.Drawing.Point(41, 41)
        Me.lblWelcomeErlauterung.Name = "lblWelcomeErlauterung"
        Me.lblWelcomeErlauterung.Size = New System.Drawing.Size(417, 48)
        Me.lblWelcomeErlauterung.TabIndex = 26
        Me.lblWelcomeErlauterung.Text = "Label5"
        '
        'lblWelcomeHinweis
        '
        Me.lblWelcomeHinweis.Font = New System.Drawing.Font("Microsoft New Tai Lue", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWelcomeHinweis.ForeColor = System.Drawing.Color.Black
        Me.lblWelcomeHinweis.Location = New System.Drawing.Point(40, 9)
        Me.lblWelcomeHinweis.Name = "lblWelcomeHinweis"
        Me.lblWelcomeHinweis.Size = New System.Drawing.Size(382, 31)
        Me.lblWelcomeHinweis.TabIndex = 25
        Me.lblWelcomeHinweis.Text = "Label5"
        '
        'btRegistrieren
        '
        Me.btRegistrieren.Location = New System.Drawing.Point(322, 426)
        Me.btRegistrieren.Name = "btRegistrieren"
        Me.btRegistrieren.Size = New System.Drawing.Size(159, 23)
        Me.btRegistrieren.TabIndex = 27
        Me.btRegistrieren.Text = "Registrieren"
        Me.btRegistrieren.UseVisualStyleBackColor = True
        '
        'btAbbrechen
        '
        Me.btAbbrechen.Location = New System.Drawing.Point(44, 426)
        Me.btAbbrechen.Name = "btAbbrechen"
        Me.btAbbrechen.Size = New System.Drawing.Size(112, 23)
        Me.btAbbrechen.TabIndex = 28
        Me.btAbbrechen.Text = "Abbrechen"
        Me.btAbbrechen.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(464, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(61, 61)
        Me.PictureBox1.TabIndex = 29
        Me.PictureBox1.TabStop = False
        '
        'RegistrierungNeu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(525, 475)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btAbbrechen)
        Me.Controls.Add(Me.btRegistrieren)
        Me.Controls.Add(Me.lblWelcomeErlauterung)
        Me.Controls.Add(Me.lblWelcomeHinweis)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Microsoft New Tai Lue", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "RegistrierungNeu"
        Me.Text = "RegistrierungNeu"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbLand As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtEMail2 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtEMail As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtTelefon As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtNachname As System.Windows.Forms.TextBox
    Friend WithEvents txtOrt As System.Windows.Forms.TextBox
    Friend WithEvents txtPlz As System.Windows.Forms.TextBox
    Friend WithEvents txtStrasse As System.Windows.Forms.TextBox
    Friend WithEvents txtVorname As System.Windows.Forms.TextBox
    Friend WithEvents txtFirma As System.Windows.Forms.TextBox
    Friend WithEvents lblWelcomeErlauterung As System.Windows.Forms.Label
    Friend WithEvents lblWelcomeHinweis As System.Windows.Forms.Label
    Friend WithEvents btRegistrieren As System.Windows.Forms.Button
    Friend WithEvents btAbbrechen As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
