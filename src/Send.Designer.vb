<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Send
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btSenden = New System.Windows.Forms.Button()
        Me.btAbbrechen = New System.Windows.Forms.Button()
        Me.btEinstellungen = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lblDemoNfrHinweis = New System.Windows.Forms.Label()
        Me.lblTitel = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblsmsHinweis = New System.Windows.Forms.Label()
        Me.chkboxSendSelf = New System.Windows.Forms.CheckBox()
        Me.txtMobilnummer = New System.Windows.Forms.TextBox()
        Me.txtSchluessel = New System.Windows.Forms.TextBox()
        Me.ChkBoxSmsSenden = New System.Windows.Forms.CheckBox()
        Me.AutoLabel = New System.Windows.Forms.Label()
        Me.chkSchluesselAnzeigen = New System.Windows.Forms.CheckBox()
        Me.lblSchluessel = New System.Windows.Forms.Label()
        Me.btAdresswahl = New System.Windows.Forms.Button()
        Me.lblSmsEmpfaenger = New System.Windows.Forms.Label()
        Me.rbKeyLast = New System.Windows.Forms.RadioButton()
        Me.rbKeyManuell = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.rbNurAnhangSave = New System.Windows.Forms.RadioButton()
        Me.rbSicherSenden = New System.Windows.Forms.RadioButton()
        Me.lblSchutzart = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 458)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(481, 53)
        Me.Panel1.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.Controls.Add(Me.btSenden)
        Me.Panel3.Controls.Add(Me.btAbbrechen)
        Me.Panel3.Controls.Add(Me.btEinstellungen)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(481, 53)
        Me.Panel3.TabIndex = 50
        '
        'btSenden
        '
        Me.btSenden.BackColor = System.Drawing.SystemColors.Control
        Me.btSenden.Font = New System.Drawing.Font("Microsoft New Tai Lue", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSenden.Location = New System.Drawing.Point(330, 13)
        Me.btSenden.Name = "btSenden"
        Me.btSenden.Size = New System.Drawing.Size(103, 23)
        Me.btSenden.TabIndex = 43
        Me.btSenden.Text = "Sicher senden"
        Me.btSenden.UseVisualStyleBackColor = False
        '
        'btAbbrechen
        '
        Me.btAbbrechen.BackColor = System.Drawing.SystemColors.Control
        Me.btAbbrechen.Font = New System.Drawing.Font("Microsoft New Tai Lue", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAbbrechen.Location = New System.Drawing.Point(232, 13)
        Me.btAbbrechen.Name = "btAbbrechen"
        Me.btAbbrechen.Size = New System.Drawing.Size(92, 23)
        Me.btAbbrechen.TabIndex = 42
        Me.btAbbrechen.Text = "Abbrechen"
        Me.btAbbrechen.UseVisualStyleBackColor = False
        '
        'btEinstellungen
        '
        Me.btEinstellungen.BackColor = System.Drawing.SystemColors.Control
        Me.btEinstellungen.Font = New System.Drawing.Font("Microsoft New Tai Lue", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btEinstellungen.Location = New System.Drawing.Point(20, 13)
        Me.btEinstellungen.Name = "btEinstellungen"
        Me.btEinstellungen.Size = New System.Drawing.Size(143, 23)
        Me.btEinstellungen.TabIndex = 41
        Me.btEinstellungen.Text = "Einstellungen"
        Me.btEinstellungen.UseVisualStyleBackColor = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblDemoNfrHinweis)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblTitel)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PictureBox1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.SystemColors.Window
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblsmsHinweis)
        Me.SplitContainer1.Panel2.Controls.Add(Me.chkboxSendSelf)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtMobilnummer)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtSchluessel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ChkBoxSmsSenden)
        Me.SplitContainer1.Panel2.Controls.Add(Me.AutoLabel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.chkSchluesselAnzeigen)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSchluessel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btAdresswahl)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSmsEmpfaenger)
        Me.SplitContainer1.Panel2.Controls.Add(Me.rbKeyLast)
        Me.SplitContainer1.Panel2.Controls.Add(Me.rbKeyManuell)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Size = New System.Drawing.Size(481, 458)
        Me.SplitContainer1.SplitterDistance = 68
        Me.SplitContainer1.SplitterWidth = 5
        Me.SplitContainer1.TabIndex = 1
        '
        'lblDemoNfrHinweis
        '
        Me.lblDemoNfrHinweis.Font = New System.Drawing.Font("Microsoft New Tai Lue", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDemoNfrHinweis.Location = New System.Drawing.Point(111, 38)
        Me.lblDemoNfrHinweis.Name = "lblDemoNfrHinweis"
        Me.lblDemoNfrHinweis.Size = New System.Drawing.Size(352, 23)
        Me.lblDemoNfrHinweis.TabIndex = 4
        '
        'lblTitel
        '
        Me.lblTitel.AutoSize = True
        Me.lblTitel.Font = New System.Drawing.Font("Microsoft New Tai Lue", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitel.ForeColor = System.Drawing.Color.Blue
        Me.lblTitel.Location = New System.Drawing.Point(96, 13)
        Me.lblTitel.Name = "lblTitel"
        Me.lblTitel.Size = New System.Drawing.Size(135, 17)
        Me.lblTitel.TabIndex = 3
        Me.lblTitel.Text = "Mail sicher senden..."
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(84, 68)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'lblsmsHinweis
        '
        Me.lblsmsHinweis.Font = New System.Drawing.Font("Microsoft New Tai Lue", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsmsHinweis.Location = New System.Drawing.Point(40, 261)
        Me.lblsmsHinweis.Name = "lblsmsHinweis"
        Me.lblsmsHinweis.Size = New System.Drawing.Size(401, 19)
        Me.lblsmsHinweis.TabIndex = 75
        Me.lblsmsHinweis.Text = "Sicher senden"
        '
        'chkboxSendSelf
        '
        Me.chkboxSendSelf.AutoSize = True
        Me.chkboxSendSelf.Font = New System.Drawing.Font("Microsoft New Tai Lue", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkboxSendSelf.Location = New System.Drawing.Point(36, 346)
        Me.chkboxSendSelf.Name = "chkboxSendSelf"
        Me.chkboxSendSelf.Size = New System.Drawing.Size(277, 21)
        Me.chkboxSendSelf.TabIndex = 74
        Me.chkboxSendSelf.Text = "Schlüssel in Posteingang des Absenders senden"
        Me.chkboxSendSelf.UseVisualStyleBackColor = True
        '
        'txtMobilnummer
        '
        Me.txtMobilnummer.Font = New System.Drawing.Font("Microsoft New Tai Lue", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMobilnummer.Location = New System.Drawing.Point(41, 316)
        Me.txtMobilnummer.Name = "txtMobilnummer"
        Me.txtMobilnummer.Size = New System.Drawing.Size(359, 23)
        Me.txtMobilnummer.TabIndex = 73
        '
        'txtSchluessel
        '
        Me.txtSchluessel.Font = New System.Drawing.Font("Microsoft New Tai Lue", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSchluessel.Location = New System.Drawing.Point(41, 166)
        Me.txtSchluessel.Name = "txtSchluessel"
        Me.txtSchluessel.Size = New System.Drawing.Size(398, 23)
        Me.txtSchluessel.TabIndex = 72
        '
        'ChkBoxSmsSenden
        '
        Me.ChkBoxSmsSenden.AutoSize = True
        Me.ChkBoxSmsSenden.Location = New System.Drawing.Point(20, 291)
        Me.ChkBoxSmsSenden.Name = "ChkBoxSmsSenden"
        Me.ChkBoxSmsSenden.Size = New System.Drawing.Size(178, 19)
        Me.ChkBoxSmsSenden.TabIndex = 71
        Me.ChkBoxSmsSenden.Text = "Schlüssel per SMS senden an:"
        Me.ChkBoxSmsSenden.UseVisualStyleBackColor = True
        '
        'AutoLabel
        '
        Me.AutoLabel.AutoSize = True
        Me.AutoLabel.Font = New System.Drawing.Font("Microsoft New Tai Lue", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoLabel.Location = New System.Drawing.Point(16, 239)
        Me.AutoLabel.Name = "AutoLabel"
        Me.AutoLabel.Size = New System.Drawing.Size(147, 19)
        Me.AutoLabel.TabIndex = 70
        Me.AutoLabel.Text = "Schlüssel übertragen"
        '
        'chkSchluesselAnzeigen
        '
        Me.chkSchluesselAnzeigen.AutoSize = True
        Me.chkSchluesselAnzeigen.Location = New System.Drawing.Point(36, 197)
        Me.chkSchluesselAnzeigen.Name = "chkSchluesselAnzeigen"
        Me.chkSchluesselAnzeigen.Size = New System.Drawing.Size(74, 19)
        Me.chkSchluesselAnzeigen.TabIndex = 69
        Me.chkSchluesselAnzeigen.Text = "Anzeigen"
        Me.chkSchluesselAnzeigen.UseVisualStyleBackColor = True
        '
        'lblSchluessel
        '
        Me.lblSchluessel.AutoSize = True
        Me.lblSchluessel.Font = New System.Drawing.Font("Microsoft New Tai Lue", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSchluessel.Location = New System.Drawing.Point(13, 95)
        Me.lblSchluessel.Name = "lblSchluessel"
        Me.lblSchluessel.Size = New System.Drawing.Size(68, 19)
        Me.lblSchluessel.TabIndex = 68
        Me.lblSchluessel.Text = "Schlüssel"
        '
        'btAdresswahl
        '
        Me.btAdresswahl.Location = New System.Drawing.Point(406, 313)
        Me.btAdresswahl.Name = "btAdresswahl"
        Me.btAdresswahl.Size = New System.Drawing.Size(27, 27)
        Me.btAdresswahl.TabIndex = 67
        Me.btAdresswahl.Text = "..."
        Me.btAdresswahl.UseVisualStyleBackColor = True
        '
        'lblSmsEmpfaenger
        '
        Me.lblSmsEmpfaenger.Font = New System.Drawing.Font("Microsoft New Tai Lue", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSmsEmpfaenger.Location = New System.Drawing.Point(241, 244)
        Me.lblSmsEmpfaenger.Name = "lblSmsEmpfaenger"
        Me.lblSmsEmpfaenger.Size = New System.Drawing.Size(192, 18)
        Me.lblSmsEmpfaenger.TabIndex = 65
        Me.lblSmsEmpfaenger.Text = "Empfänger"
        '
        'rbKeyLast
        '
        Me.rbKeyLast.AutoSize = True
        Me.rbKeyLast.Font = New System.Drawing.Font("Microsoft New Tai Lue", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbKeyLast.Location = New System.Drawing.Point(17, 143)
        Me.rbKeyLast.Name = "rbKeyLast"
        Me.rbKeyLast.Size = New System.Drawing.Size(422, 19)
        Me.rbKeyLast.TabIndex = 61
        Me.rbKeyLast.TabStop = True
        Me.rbKeyLast.Text = "gleichen Schlüssel verwenden, wie bei letztem Versand an diesen Empfänger "
        Me.rbKeyLast.UseVisualStyleBackColor = True
        '
        'rbKeyManuell
        '
        Me.rbKeyManuell.AutoSize = True
        Me.rbKeyManuell.Font = New System.Drawing.Font("Microsoft New Tai Lue", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbKeyManuell.Location = New System.Drawing.Point(17, 118)
        Me.rbKeyManuell.Name = "rbKeyManuell"
        Me.rbKeyManuell.Size = New System.Drawing.Size(155, 19)
        Me.rbKeyManuell.TabIndex = 60
        Me.rbKeyManuell.TabStop = True
        Me.rbKeyManuell.Text = "neuen Schlüssel erstellen"
        Me.rbKeyManuell.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Window
        Me.Panel2.Controls.Add(Me.rbNurAnhangSave)
        Me.Panel2.Controls.Add(Me.rbSicherSenden)
        Me.Panel2.Controls.Add(Me.lblSchutzart)
        Me.Panel2.Location = New System.Drawing.Point(0, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(480, 83)
        Me.Panel2.TabIndex = 54
        '
        'rbNurAnhangSave
        '
        Me.rbNurAnhangSave.AutoSize = True
        Me.rbNurAnhangSave.Font = New System.Drawing.Font("Microsoft New Tai Lue", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbNurAnhangSave.Location = New System.Drawing.Point(15, 57)
        Me.rbNurAnhangSave.Name = "rbNurAnhangSave"
        Me.rbNurAnhangSave.Size = New System.Drawing.Size(270, 19)
        Me.rbNurAnhangSave.TabIndex = 44
        Me.rbNurAnhangSave.TabStop = True
        Me.rbNurAnhangSave.Text = "Nur angehängte Dateien mit Passwort schützen"
        Me.rbNurAnhangSave.UseVisualStyleBackColor = True
        '
        'rbSicherSenden
        '
        Me.rbSicherSenden.AutoSize = True
        Me.rbSicherSenden.Font = New System.Drawing.Font("Microsoft New Tai Lue", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSicherSenden.Location = New System.Drawing.Point(15, 31)
        Me.rbSicherSenden.Name = "rbSicherSenden"
        Me.rbSicherSenden.Size = New System.Drawing.Size(337, 19)
        Me.rbSicherSenden.TabIndex = 42
        Me.rbSicherSenden.TabStop = True
        Me.rbSicherSenden.Text = "Komplette E-Mail in PDF wandeln und mit Passwort schützen"
        Me.rbSicherSenden.UseVisualStyleBackColor = True
        '
        'lblSchutzart
        '
        Me.lblSchutzart.AutoSize = True
        Me.lblSchutzart.Font = New System.Drawing.Font("Microsoft New Tai Lue", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSchutzart.Location = New System.Drawing.Point(11, 8)
        Me.lblSchutzart.Name = "lblSchutzart"
        Me.lblSchutzart.Size = New System.Drawing.Size(101, 19)
        Me.lblSchutzart.TabIndex = 43
        Me.lblSchutzart.Text = "Sicher senden"
        '
        'Send
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(481, 511)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft New Tai Lue", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "Send"
        Me.Text = "Sendneu"
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents rbNurAnhangSave As System.Windows.Forms.RadioButton
    Friend WithEvents rbSicherSenden As System.Windows.Forms.RadioButton
    Friend WithEvents lblSchutzart As System.Windows.Forms.Label
    Friend WithEvents btAdresswahl As System.Windows.Forms.Button
    Friend WithEvents lblSmsEmpfaenger As System.Windows.Forms.Label
    Friend WithEvents rbKeyLast As System.Windows.Forms.RadioButton
    Friend WithEvents rbKeyManuell As System.Windows.Forms.RadioButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitel As System.Windows.Forms.Label
    Friend WithEvents lblSchluessel As System.Windows.Forms.Label
    Friend WithEvents chkSchluesselAnzeigen As System.Windows.Forms.CheckBox
    Friend WithEvents AutoLabel As System.Windows.Forms.Label
    Friend WithEvents ChkBoxSmsSenden As System.Windows.Forms.CheckBox
    Friend WithEvents txtMobilnummer As System.Windows.Forms.TextBox
    Friend WithEvents txtSchluessel As System.Windows.Forms.TextBox
    Friend WithEvents chkboxSendSelf As System.Windows.Forms.CheckBox
    Friend WithEvents btEinstellungen As System.Windows.Forms.Button
    Friend WithEvents btSenden As System.Windows.Forms.Button
    Friend WithEvents btAbbrechen As System.Windows.Forms.Button
    Friend WithEvents lblDemoNfrHinweis As System.Windows.Forms.Label
    Friend WithEvents lblsmsHinweis As System.Windows.Forms.Label
End Class
