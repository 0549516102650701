<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AbfrageSichersenden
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BtJA = New System.Windows.Forms.Button()
        Me.btNein = New System.Windows.Forms.Button()
        Me.chkAbfrageSichersenden = New System.Windows.Forms.CheckBox()
        Me.lblHinweis = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.BtJA)
        Me.Panel1.Controls.Add(Me.btNein)
        Me.Panel1.Controls.Add(Me.chkAbfrageSichersenden)
        Me.Panel1.Controls.Add(Me.lblHinweis)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(418, 147)
        Me.Panel1.TabIndex = 0
        '
        'BtJA
        '
        Me.BtJA.Font = New System.Drawing.Font("Microsoft New Tai Lue", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtJA.Location = New System.Drawing.Point(213, 77)
        Me.BtJA.Name = "BtJA"
        Me.BtJA.Size = New System.Drawing.Size(166, 27)
        Me.BtJA.TabIndex = 7
        Me.BtJA.Text = "Ja - sicher senden"
        Me.BtJA.UseVisualStyleBackColor = True
        '
        'btNein
        '
        Me.btNein.Location = New System.Drawing.Point(45, 77)
        Me.btNein.Name = "btNein"
        Me.btNein.Size = New System.Drawing.Size(145, 27)
        Me.btNein.TabIndex = 6
        Me.btNein.Text = "Nein - normal senden"
        Me.btNein.UseVisualStyleBackColor = True
        '
        'chkAbfrageSichersenden
        '
        Me.chkAbfrageSichersenden.AutoSize = True
        Me.chkAbfrageSichersenden.Font = New System.Drawing.Font("Microsoft New Tai Lue", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAbfrageSichersenden.Location = New System.Drawing.Point(120, 119)
        Me.chkAbfrageSichersenden.Name = "chkAbfrageSichersenden"
        Me.chkAbfrageSichersenden.Size = New System.Drawing.Size(154, 18)
        Me.chkAbfrageSichersenden.TabIndex = 5
        Me.chkAbfrageSichersenden.Text = "in Zukunft nicht mehr fragen"
        Me.chkAbfrageSichersenden.UseVisualStyleBackColor = True
        '
        'lblHinweis
        '
        Me.lblHinweis.Font = New System.Drawing.Font("Microsoft New Tai Lue", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHinweis.Location = New System.Drawing.Point(40, 10)
        Me.lblHinweis.Name = "lblHinweis"
        Me.lblHinweis.Size = New System.Drawing.Size(339, 50)
        Me.lblHinweis.TabIndex = 4
        Me.lblHinweis.Text = "Nachricht sicher senden?"
        Me.lblHinweis.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AbfrageSichersenden
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(418, 147)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft New Tai Lue", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "AbfrageSichersenden"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Nachricht sicher senden?"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BtJA As System.Windows.Forms.Button
    Friend WithEvents btNein As System.Windows.Forms.Button
    Friend WithEvents chkAbfrageSichersenden As System.Windows.Forms.CheckBox
    Friend WithEvents lblHinweis As System.Windows.Forms.Label
End Class
