<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MasterKeyAendern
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
        Me.lblKeyNeu = New System.Windows.Forms.Label()
        Me.txtKeyNeu = New System.Windows.Forms.TextBox()
        Me.lblKeyWiederholung = New System.Windows.Forms.Label()
        Me.txtKeyWiederholung = New System.Windows.Forms.TextBox()
        Me.lblHinweis = New System.Windows.Forms.Label()
        Me.btSpeichern = New System.Windows.Forms.Button()
        Me.btAbbrechen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblKeyNeu
        '
        Me.lblKeyNeu.AutoSize = True
        Me.lblKeyNeu.Location = New System.Drawing.Point(22, 18)
        Me.lblKeyNeu.Name = "lblKeyNeu"
        Me.lblKeyNeu.Size = New System.Drawing.Size(94, 15)
        Me.lblKeyNeu.TabIndex = 0
        Me.lblKeyNeu.Text = "Neuer MasterKey"
        '
        'txtKeyNeu
        '
        Me.txtKeyNeu.Location = New System.Drawing.Point(160, 15)
        Me.txtKeyNeu.Name = "txtKeyNeu"
        Me.txtKeyNeu.Size = New System.Drawing.Size(220, 22)
        Me.txtKeyNeu.TabIndex = 1
        Me.txtKeyNeu.UseSystemPasswordChar = True
        '
        'lblKeyWiederholung
        '
        Me.lblKeyWiederholung.AutoSize = True
        Me.lblKeyWiederholung.Location = New System.Drawing.Point(22, 48)
        Me.lblKeyWiederholung.Name = "lblKeyWiederholung"
        Me.lblKeyWiederholung.Size = New System.Drawing.Size(124, 15)
        Me.lblKeyWiederholung.TabIndex = 2
        Me.lblKeyWiederholung.Text = "MasterKey wiederholen"
        '
        'txtKeyWiederholung
        '
        Me.txtKeyWiederholung.Location = New System.Drawing.Point(160, 45)
        Me.txtKeyWiederholung.Name = "txtKeyWiederholung"
        Me.txtKeyWiederholung.Size = New System.Drawing.Size(220, 22)
        Me.txtKeyWiederholung.TabIndex = 3
        Me.txtKeyWiederholung.UseSystemPasswordChar = True
        '
        'lblHinweis
        '
        Me.lblHinweis.ForeColor = System.Drawing.Color.Red
        Me.lblHinweis.Location = New System.Drawing.Point(22, 76)
        Me.lblHinweis.Name = "lblHinweis"
        Me.lblHinweis.Size = New System.Drawing.Size(358, 45)
        Me.lblHinweis.TabIndex = 4
        Me.lblHinweis.Text = "Label3"
        '
        'btSpeichern
        '
        Me.btSpeichern.Location = New System.Drawing.Point(160, 126)
        Me.btSpeichern.Name = "btSpeichern"
        Me.btSpeichern.Size = New System.Drawing.Size(107, 27)
        Me.btSpeichern.TabIndex = 5
        Me.btSpeichern.Text = "Speichern"
        Me.btSpeichern.UseVisualStyleBackColor = True
        '
        'btAbbrechen
        '
        Me.btAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btAbbrechen.Location = New System.Drawing.Point(273, 126)
        Me.btAbbrechen.Name = "btAbbrechen"
        Me.btAbbrechen.Size = New System.Drawing.Size(107, 27)
        Me.btAbbrechen.TabIndex = 6
        Me.btAbbrechen.Text = "Abbrechen"
        Me.btAbbrechen.UseVisualStyleBackColor = True
        '
        'MasterKeyAendern
        '
        Me.AcceptButton = Me.btSpeichern
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btAbbrechen
        Me.ClientSize = New System.Drawing.Size(404, 168)
        Me.Controls.Add(Me.btAbbrechen)
        Me.Controls.Add(Me.btSpeichern)
        Me.Controls.Add(Me.lblHinweis)
        Me.Controls.Add(Me.txtKeyWiederholung)
        Me.Controls.Add(Me.lblKeyWiederholung)
        Me.Controls.Add(Me.txtKeyNeu)
        Me.Controls.Add(Me.lblKeyNeu)
        Me.Font = New System.Drawing.Font("Microsoft New Tai Lue", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "MasterKeyAendern"
        Me.Text = "MasterKey ändern"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblKeyNeu As System.Windows.Forms.Label
    Friend WithEvents txtKeyNeu As System.Windows.Forms.TextBox
    Friend WithEvents lblKeyWiederholung As System.Windows.Forms.Label
    Friend WithEvents txtKeyWiederholung As System.Windows.Forms.TextBox
    Friend WithEvents lblHinweis As System.Windows.Forms.Label
    Friend WithEvents btSpeichern As System.Windows.Forms.Button
    Friend WithEvents btAbbrechen As System.Windows.Forms.Button
End Class
