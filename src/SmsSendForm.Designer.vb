<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SmsSendForm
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
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblSmsEmpfaenger = New System.Windows.Forms.Label()
        Me.lblEinzelAnzahlZeichen = New System.Windows.Forms.Label()
        Me.lblSmsGuthabenValue = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtSMSNachricht = New System.Windows.Forms.TextBox()
        Me.btAdresswahl = New System.Windows.Forms.Button()
        Me.txtMobilnummer = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btSmsSenden = New System.Windows.Forms.Button()
        Me.Abbrechen = New System.Windows.Forms.Button()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PictureBox1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(321, 413)
        Me.SplitContainer1.SplitterDistance = 81
        Me.SplitContainer1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft New Tai Lue", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(136, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(124, 25)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "SMS Senden"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(4, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(81, 76)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblSmsEmpfaenger)
        Me.GroupBox1.Controls.Add(Me.lblEinzelAnzahlZeichen)
        Me.GroupBox1.Controls.Add(Me.lblSmsGuthabenValue)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.btAdresswahl)
        Me.GroupBox1.Controls.Add(Me.txtMobilnummer)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(321, 282)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Nachricht verfassen"
        '
        'lblSmsEmpfaenger
        '
        Me.lblSmsEmpfaenger.AutoSize = True
        Me.lblSmsEmpfaenger.Location = New System.Drawing.Point(18, 57)
        Me.lblSmsEmpfaenger.Name = "lblSmsEmpfaenger"
        Me.lblSmsEmpfaenger.Size = New System.Drawing.Size(0, 15)
        Me.lblSmsEmpfaenger.TabIndex = 6
        '
        'lblEinzelAnzahlZeichen
        '
        Me.lblEinzelAnzahlZeichen.AutoSize = True
        Me.lblEinzelAnzahlZeichen.Location = New System.Drawing.Point(16, 258)
        Me.lblEinzelAnzahlZeichen.Name = "lblEinzelAnzahlZeichen"
        Me.lblEinzelAnzahlZeichen.Size = New System.Drawing.Size(116, 15)
        Me.lblEinzelAnzahlZeichen.TabIndex = 5
        Me.lblEinzelAnzahlZeichen.Text = "Zeichen verwendet: 0"
        '
        'lblSmsGuthabenValue
        '
        Me.lblSmsGuthabenValue.AutoSize = True
        Me.lblSmsGuthabenValue.Location = New System.Drawing.Point(162, 258)
        Me.lblSmsGuthabenValue.Name = "lblSmsGuthabenValue"
        Me.lblSmsGuthabenValue.Size = New System.Drawing.Size(16, 15)
        Me.lblSmsGuthabenValue.TabIndex = 4
        Me.lblSmsGuthabenValue.Text = "..."
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtSMSNachricht)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 87)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(283, 171)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "SMS-Nachricht"
        '
        'txtSMSNachricht
        '
        Me.txtSMSNachricht.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSMSNachricht.Location = New System.Drawing.Point(3, 18)
        Me.txtSMSNachricht.Multiline = True
        Me.txtSMSNachricht.Name = "txtSMSNachricht"
        Me.txtSMSNachricht.Size = New System.Drawing.Size(277, 150)
        Me.txtSMSNachricht.TabIndex = 0
        '
        'btAdresswahl
        '
        Me.btAdresswahl.Location = New System.Drawing.Point(274, 30)
        Me.btAdresswahl.Name = "btAdresswahl"
        Me.btAdresswahl.Size = New System.Drawing.Size(25, 23)
        Me.btAdresswahl.TabIndex = 2
        Me.btAdresswahl.Text = "..."
        Me.btAdresswahl.UseVisualStyleBackColor = True
        '
        'txtMobilnummer
        '
        Me.txtMobilnummer.Location = New System.Drawing.Point(16, 30)
        Me.txtMobilnummer.Name = "txtMobilnummer"
        Me.txtMobilnummer.Size = New System.Drawing.Size(252, 22)
        Me.txtMobilnummer.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "SMS-Empfänger"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btSmsSenden)
        Me.Panel1.Controls.Add(Me.Abbrechen)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 282)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(321, 46)
        Me.Panel1.TabIndex = 0
        '
        'btSmsSenden
        '
        Me.btSmsSenden.Location = New System.Drawing.Point(141, 11)
        Me.btSmsSenden.Name = "btSmsSenden"
        Me.btSmsSenden.Size = New System.Drawing.Size(155, 23)
        Me.btSmsSenden.TabIndex = 1
        Me.btSmsSenden.Text = "SMS Senden"
        Me.btSmsSenden.UseVisualStyleBackColor = True
        '
        'Abbrechen
        '
        Me.Abbrechen.Location = New System.Drawing.Point(34, 11)
        Me.Abbrechen.Name = "Abbrechen"
        Me.Abbrechen.Size = New System.Drawing.Size(75, 23)
        Me.Abbrechen.TabIndex = 0
        Me.Abbrechen.Text = "Abbrechen"
        Me.Abbrechen.UseVisualStyleBackColor = True
        '
        'SmsSendForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(321, 413)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Microsoft New Tai Lue", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "SmsSendForm"
        Me.Text = "SMS Versand"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSMSNachricht As System.Windows.Forms.TextBox
    Friend WithEvents btAdresswahl As System.Windows.Forms.Button
    Friend WithEvents txtMobilnummer As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btSmsSenden As System.Windows.Forms.Button
    Friend WithEvents Abbrechen As System.Windows.Forms.Button
    Friend WithEvents lblSmsGuthabenValue As System.Windows.Forms.Label
    Friend WithEvents lblEinzelAnzahlZeichen As System.Windows.Forms.Label
    Friend WithEvents lblSmsEmpfaenger As System.Windows.Forms.Label
End Class
