<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.rbEin = New System.Windows.Forms.RadioButton()
        Me.rbAus = New System.Windows.Forms.RadioButton()
        Me.tbDatum = New System.Windows.Forms.TextBox()
        Me.tbWer = New System.Windows.Forms.TextBox()
        Me.tbWas = New System.Windows.Forms.TextBox()
        Me.tbBeleg = New System.Windows.Forms.TextBox()
        Me.tbKonto = New System.Windows.Forms.TextBox()
        Me.tbBetrag = New System.Windows.Forms.TextBox()
        Me.lv = New System.Windows.Forms.ListView()
        Me.btOK = New System.Windows.Forms.Button()
        Me.tbAnzeigeab = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EinstellungenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BuchungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FelderLeerenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AlteBuchungenLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RapportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuittungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatistikToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Drucker = New System.Windows.Forms.PrintDialog()
        Me.pd1 = New System.Drawing.Printing.PrintDocument()
        Me.ppd1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.tt1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Datum"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(71, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Wer"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(273, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Was"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(472, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Beleg-Nr"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(525, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Kontierung"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(679, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Betrag"
        '
        'rbEin
        '
        Me.rbEin.AutoSize = True
        Me.rbEin.Location = New System.Drawing.Point(723, 65)
        Me.rbEin.Name = "rbEin"
        Me.rbEin.Size = New System.Drawing.Size(39, 17)
        Me.rbEin.TabIndex = 6
        Me.rbEin.TabStop = True
        Me.rbEin.Text = "&ein"
        Me.rbEin.UseVisualStyleBackColor = True
        '
        'rbAus
        '
        Me.rbAus.AutoSize = True
        Me.rbAus.Location = New System.Drawing.Point(780, 65)
        Me.rbAus.Name = "rbAus"
        Me.rbAus.Size = New System.Drawing.Size(42, 17)
        Me.rbAus.TabIndex = 7
        Me.rbAus.TabStop = True
        Me.rbAus.Text = "&aus"
        Me.rbAus.UseVisualStyleBackColor = True
        '
        'tbDatum
        '
        Me.tbDatum.Location = New System.Drawing.Point(8, 64)
        Me.tbDatum.Name = "tbDatum"
        Me.tbDatum.Size = New System.Drawing.Size(60, 20)
        Me.tbDatum.TabIndex = 0
        '
        'tbWer
        '
        Me.tbWer.Location = New System.Drawing.Point(74, 64)
        Me.tbWer.Name = "tbWer"
        Me.tbWer.Size = New System.Drawing.Size(193, 20)
        Me.tbWer.TabIndex = 1
        '
        'tbWas
        '
        Me.tbWas.Location = New System.Drawing.Point(273, 64)
        Me.tbWas.Name = "tbWas"
        Me.tbWas.Size = New System.Drawing.Size(193, 20)
        Me.tbWas.TabIndex = 2
        '
        'tbBeleg
        '
        Me.tbBeleg.Location = New System.Drawing.Point(472, 63)
        Me.tbBeleg.Name = "tbBeleg"
        Me.tbBeleg.Size = New System.Drawing.Size(47, 20)
        Me.tbBeleg.TabIndex = 3
        Me.tbBeleg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbKonto
        '
        Me.tbKonto.Location = New System.Drawing.Point(525, 63)
        Me.tbKonto.Name = "tbKonto"
        Me.tbKonto.Size = New System.Drawing.Size(84, 20)
        Me.tbKonto.TabIndex = 4
        '
        'tbBetrag
        '
        Me.tbBetrag.Location = New System.Drawing.Point(615, 63)
        Me.tbBetrag.Name = "tbBetrag"
        Me.tbBetrag.Size = New System.Drawing.Size(102, 20)
        Me.tbBetrag.TabIndex = 5
        Me.tbBetrag.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lv
        '
        Me.lv.FullRowSelect = True
        Me.lv.GridLines = True
        Me.lv.Location = New System.Drawing.Point(8, 92)
        Me.lv.Name = "lv"
        Me.lv.Size = New System.Drawing.Size(921, 454)
        Me.lv.TabIndex = 9
        Me.lv.UseCompatibleStateImageBehavior = False
        '
        'btOK
        '
        Me.btOK.Location = New System.Drawing.Point(832, 60)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(97, 23)
        Me.btOK.TabIndex = 8
        Me.btOK.Text = "buchen"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'tbAnzeigeab
        '
        Me.tbAnzeigeab.Location = New System.Drawing.Point(869, 32)
        Me.tbAnzeigeab.Name = "tbAnzeigeab"
        Me.tbAnzeigeab.Size = New System.Drawing.Size(60, 20)
        Me.tbAnzeigeab.TabIndex = 17
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label7.Location = New System.Drawing.Point(737, 35)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(126, 13)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Buchungen anzeigen ab:"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.BuchungToolStripMenuItem, Me.DruckenToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(941, 24)
        Me.MenuStrip1.TabIndex = 19
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EinstellungenToolStripMenuItem, Me.BeendenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = "&Datei"
        '
        'EinstellungenToolStripMenuItem
        '
        Me.EinstellungenToolStripMenuItem.Name = "EinstellungenToolStripMenuItem"
        Me.EinstellungenToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.EinstellungenToolStripMenuItem.Text = "E&instellungen"
        '
        'BeendenToolStripMenuItem
        '
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        Me.BeendenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.[End]), System.Windows.Forms.Keys)
        Me.BeendenToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.BeendenToolStripMenuItem.Text = "B&eenden"
        '
        'BuchungToolStripMenuItem
        '
        Me.BuchungToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SpeichernToolStripMenuItem, Me.LöschenToolStripMenuItem, Me.KopierenToolStripMenuItem, Me.FelderLeerenToolStripMenuItem, Me.ToolStripMenuItem1, Me.AlteBuchungenLöschenToolStripMenuItem})
        Me.BuchungToolStripMenuItem.Name = "BuchungToolStripMenuItem"
        Me.BuchungToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Delete), System.Windows.Forms.Keys)
        Me.BuchungToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.BuchungToolStripMenuItem.Text = "&Buchung"
        '
        'SpeichernToolStripMenuItem
        '
        Me.SpeichernToolStripMenuItem.Name = "SpeichernToolStripMenuItem"
        Me.SpeichernToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SpeichernToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.SpeichernToolStripMenuItem.Text = "speichern"
        '
        'LöschenToolStripMenuItem
        '
        Me.LöschenToolStripMenuItem.Name = "LöschenToolStripMenuItem"
        Me.LöschenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.LöschenToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.LöschenToolStripMenuItem.Text = "löschen"
        '
        'KopierenToolStripMenuItem
        '
        Me.KopierenToolStripMenuItem.Name = "KopierenToolStripMenuItem"
        Me.KopierenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.KopierenToolStripMenuItem.Text = "kopieren"
        '
        'FelderLeerenToolStripMenuItem
        '
        Me.FelderLeerenToolStripMenuItem.Name = "FelderLeerenToolStripMenuItem"
        Me.FelderLeerenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Delete), System.Windows.Forms.Keys)
        Me.FelderLeerenToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.FelderLeerenToolStripMenuItem.Text = "Eingabefelder leeren"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(235, 6)
        '
        'AlteBuchungenLöschenToolStripMenuItem
        '
        Me.AlteBuchungenLöschenToolStripMenuItem.Name = "AlteBuchungenLöschenToolStripMenuItem"
        Me.AlteBuchungenLöschenToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.AlteBuchungenLöschenToolStripMenuItem.Text = "alte Buchungen löschen"
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RapportToolStripMenuItem, Me.QuittungToolStripMenuItem, Me.StatistikToolStripMenuItem})
        Me.DruckenToolStripMenuItem.Name = "DruckenToolStripMenuItem"
        Me.DruckenToolStripMenuItem.Size = New System.Drawing.Size(63, 20)
        Me.DruckenToolStripMenuItem.Text = "D&rucken"
        '
        'RapportToolStripMenuItem
        '
        Me.RapportToolStripMenuItem.Name = "RapportToolStripMenuItem"
        Me.RapportToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.RapportToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.RapportToolStripMenuItem.Text = "&Auszug"
        '
        'QuittungToolStripMenuItem
        '
        Me.QuittungToolStripMenuItem.Name = "QuittungToolStripMenuItem"
        Me.QuittungToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.QuittungToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.QuittungToolStripMenuItem.Text = "&Quittung"
        '
        'StatistikToolStripMenuItem
        '
        Me.StatistikToolStripMenuItem.Name = "StatistikToolStripMenuItem"
        Me.StatistikToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.StatistikToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.StatistikToolStripMenuItem.Text = "&Statistik"
        '
        'Drucker
        '
        Me.Drucker.UseEXDialog = True
        '
        'ppd1
        '
        Me.ppd1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.ppd1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.ppd1.ClientSize = New System.Drawing.Size(400, 300)
        Me.ppd1.Enabled = True
        Me.ppd1.Icon = CType(resources.GetObject("ppd1.Icon"), System.Drawing.Icon)
        Me.ppd1.Name = "ppd1"
        Me.ppd1.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(941, 556)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.tbAnzeigeab)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.lv)
        Me.Controls.Add(Me.tbBetrag)
        Me.Controls.Add(Me.tbKonto)
        Me.Controls.Add(Me.tbBeleg)
        Me.Controls.Add(Me.tbWas)
        Me.Controls.Add(Me.tbWer)
        Me.Controls.Add(Me.tbDatum)
        Me.Controls.Add(Me.rbAus)
        Me.Controls.Add(Me.rbEin)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "Kassenbuch"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents rbEin As System.Windows.Forms.RadioButton
    Friend WithEvents rbAus As System.Windows.Forms.RadioButton
    Friend WithEvents tbDatum As System.Windows.Forms.TextBox
    Friend WithEvents tbWer As System.Windows.Forms.TextBox
    Friend WithEvents tbWas As System.Windows.Forms.TextBox
    Friend WithEvents tbBeleg As System.Windows.Forms.TextBox
    Friend WithEvents tbKonto As System.Windows.Forms.TextBox
    Friend WithEvents tbBetrag As System.Windows.Forms.TextBox
    Friend WithEvents lv As System.Windows.Forms.ListView
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents tbAnzeigeab As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BuchungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LöschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RapportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuittungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EinstellungenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FelderLeerenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Drucker As System.Windows.Forms.PrintDialog
    Friend WithEvents pd1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ppd1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents StatistikToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tt1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AlteBuchungenLöschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
