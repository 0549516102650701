<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KundenKontoVergessen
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtEMail = New System.Windows.Forms.TextBox()
        Me.btAnfordern = New System.Windows.Forms.Button()
        Me.lblHinweis = New System.Windows.Forms.Label()
        Me.btSchliessen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(34, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(321, 30)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "E-Mail-Adresse des Kundenkontos eingeben. Die Kontodaten werden an diese Adresse gesendet."
        '
        'txtEMail
        '
        Me.txtEMail.Location = New System.Drawing.Point(34, 40)
        Me.txtEMail.Name = "txtEMail"
        Me.txtEMail.Size = New System.Drawing.Size(321, 22)
        Me.txtEMail.TabIndex = 1
        '
        'btAnfordern
        '
        Me.btAnfordern.Location = New System.Drawing.Point(34, 70)
        Me.btAnfordern.Name = "btAnfordern"
        Me.btAnfordern.Size = New System.Drawing.Size(321, 27)
        Me.btAnfordern.TabIndex = 2
        Me.btAnfordern.Text = "Kontodaten anfordern"
        Me.btAnfordern.UseVisualStyleBackColor = True
        '
        'lblHinweis
        '
        Me.lblHinweis.ForeColor = System.Drawing.Color.Red
        Me.lblHinweis.Location = New System.Drawing.Point(34, 102)
        Me.lblHinweis.Name = "lblHinweis"
        Me.lblHinweis.Size = New System.Drawing.Size(321, 45)
        Me.lblHinweis.TabIndex = 3
        Me.lblHinweis.Text = "Label2"
        '
        'btSchliessen
        '
        Me.btSchliessen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btSchliessen.Location = New System.Drawing.Point(255, 152)
        Me.btSchliessen.Name = "btSchliessen"
        Me.btSchliessen.Size = New System.Drawing.Size(100, 27)
        Me.btSchliessen.TabIndex = 4
        Me.btSchliessen.Text = "Schließen"
        Me.btSchliessen.UseVisualStyleBackColor = True
        '
        'KundenKontoVergessen
        '
        Me.AcceptButton = Me.btAnfordern
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btSchliessen
        Me.ClientSize = New System.Drawing.Size(392, 191)
        Me.Controls.Add(Me.btSchliessen)
        Me.Controls.Add(Me.lblHinweis)
        Me.Controls.Add(Me.btAnfordern)
        Me.Controls.Add(Me.txtEMail)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Microsoft New Tai Lue", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "KundenKontoVergessen"
        Me.Text = "Kontodaten vergessen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtEMail As System.Windows.Forms.TextBox
    Friend WithEvents btAnfordern As System.Windows.Forms.Button
    Friend WithEvents lblHinweis As System.Windows.Forms.Label
    Friend WithEvents btSchliessen As System.Windows.Forms.Button
End Class
