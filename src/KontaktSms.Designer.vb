<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KontaktSms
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
        Me.lvKontakte = New System.Windows.Forms.ListView()
        Me.colVorname = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colNachname = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colMobilnummer = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lblHinweis = New System.Windows.Forms.Label()
        Me.btUebernehmen = New System.Windows.Forms.Button()
        Me.btAbbrechen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lvKontakte
        '
        Me.lvKontakte.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colVorname, Me.colNachname, Me.colMobilnummer})
        Me.lvKontakte.FullRowSelect = True
        Me.lvKontakte.GridLines = True
        Me.lvKontakte.HideSelection = False
        Me.lvKontakte.Location = New System.Drawing.Point(12, 12)
        Me.lvKontakte.MultiSelect = False
        Me.lvKontakte.Name = "lvKontakte"
        Me.lvKontakte.Size = New System.Drawing.Size(440, 260)
        Me.lvKontakte.TabIndex = 0
        Me.lvKontakte.UseCompatibleStateImageBehavior = False
        Me.lvKontakte.View = System.Windows.Forms.View.Details
        '
        'colVorname
        '
        Me.colVorname.Text = "Vorname"
        Me.colVorname.Width = 130
        '
        'colNachname
        '
        Me.colNachname.Text = "Nachname"
        Me.colNachname.Width = 150
        '
        'colMobilnummer
        '
        Me.colMobilnummer.Text = "Mobilnummer"
        Me.colMobilnummer.Width = 135
        '
        'lblHinweis
        '
        Me.lblHinweis.ForeColor = System.Drawing.Color.Red
        Me.lblHinweis.Location = New System.Drawing.Point(12, 280)
        Me.lblHinweis.Name = "lblHinweis"
        Me.lblHinweis.Size = New System.Drawing.Size(226, 30)
        Me.lblHinweis.TabIndex = 1
        Me.lblHinweis.Text = "Label1"
        '
        'btUebernehmen
        '
        Me.btUebernehmen.Location = New System.Drawing.Point(244, 280)
        Me.btUebernehmen.Name = "btUebernehmen"
        Me.btUebernehmen.Size = New System.Drawing.Size(101, 27)
        Me.btUebernehmen.TabIndex = 2
        Me.btUebernehmen.Text = "Übernehmen"
        Me.btUebernehmen.UseVisualStyleBackColor = True
        '
        'btAbbrechen
        '
        Me.btAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btAbbrechen.Location = New System.Drawing.Point(351, 280)
        Me.btAbbrechen.Name = "btAbbrechen"
        Me.btAbbrechen.Size = New System.Drawing.Size(101, 27)
        Me.btAbbrechen.TabIndex = 3
        Me.btAbbrechen.Text = "Abbrechen"
        Me.btAbbrechen.UseVisualStyleBackColor = True
        '
        'KontaktSms
        '
        Me.AcceptButton = Me.btUebernehmen
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btAbbrechen
        Me.ClientSize = New System.Drawing.Size(464, 319)
        Me.Controls.Add(Me.btAbbrechen)
        Me.Controls.Add(Me.btUebernehmen)
        Me.Controls.Add(Me.lblHinweis)
        Me.Controls.Add(Me.lvKontakte)
        Me.Font = New System.Drawing.Font("Microsoft New Tai Lue", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "KontaktSms"
        Me.Text = "Kontakt auswählen"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lvKontakte As System.Windows.Forms.ListView
    Friend WithEvents colVorname As System.Windows.Forms.ColumnHeader
    Friend WithEvents colNachname As System.Windows.Forms.ColumnHeader
    Friend WithEvents colMobilnummer As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblHinweis As System.Windows.Forms.Label
    Friend WithEvents btUebernehmen As System.Windows.Forms.Button
    Friend WithEvents btAbbrechen As System.Windows.Forms.Button
End Class
