<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FStat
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FStat))
        Me.tbvWer = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbbWer = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbvWas = New System.Windows.Forms.TextBox()
        Me.tbbWas = New System.Windows.Forms.TextBox()
        Me.tbvBeleg = New System.Windows.Forms.TextBox()
        Me.tbbBeleg = New System.Windows.Forms.TextBox()
        Me.tbvKonto = New System.Windows.Forms.TextBox()
        Me.tbbKonto = New System.Windows.Forms.TextBox()
        Me.tbvBetrag = New System.Windows.Forms.TextBox()
        Me.tbbBetrag = New System.Windows.Forms.TextBox()
        Me.tbvDatum = New System.Windows.Forms.TextBox()
        Me.tbbDatum = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cbein = New System.Windows.Forms.CheckBox()
        Me.cbaus = New System.Windows.Forms.CheckBox()
        Me.btDrucken = New System.Windows.Forms.Button()
        Me.btAbbrechen = New System.Windows.Forms.Button()
        Me.btExcel = New System.Windows.Forms.Button()
        Me.Drucker = New System.Windows.Forms.PrintDialog()
        Me.pd1 = New System.Drawing.Printing.PrintDocument()
        Me.tbHinweis = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'tbvWer
        '
        Me.tbvWer.Location = New System.Drawing.Point(117, 29)
        Me.tbvWer.Name = "tbvWer"
        Me.tbvWer.Size = New System.Drawing.Size(200, 20)
        Me.tbvWer.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(114, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(25, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "von"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label2.Location = New System.Drawing.Point(320, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "bis"
        '
        'tbbWer
        '
        Me.tbbWer.Location = New System.Drawing.Point(323, 29)
        Me.tbbWer.Name = "tbbWer"
        Me.tbbWer.Size = New System.Drawing.Size(200, 20)
        Me.tbbWer.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Wer"
        '
        'tbvWas
        '
        Me.tbvWas.Location = New System.Drawing.Point(117, 55)
        Me.tbvWas.Name = "tbvWas"
        Me.tbvWas.Size = New System.Drawing.Size(200, 20)
        Me.tbvWas.TabIndex = 2
        '
        'tbbWas
        '
        Me.tbbWas.Location = New System.Drawing.Point(323, 55)
        Me.tbbWas.Name = "tbbWas"
        Me.tbbWas.Size = New System.Drawing.Size(200, 20)
        Me.tbbWas.TabIndex = 3
        '
        'tbvBeleg
        '
        Me.tbvBeleg.Location = New System.Drawing.Point(117, 81)
        Me.tbvBeleg.Name = "tbvBeleg"
        Me.tbvBeleg.Size = New System.Drawing.Size(200, 20)
        Me.tbvBeleg.TabIndex = 4
        '
        'tbbBeleg
        '
        Me.tbbBeleg.Location = New System.Drawing.Point(323, 81)
        Me.tbbBeleg.Name = "tbbBeleg"
        Me.tbbBeleg.Size = New System.Drawing.Size(200, 20)
        Me.tbbBeleg.TabIndex = 5
        '
        'tbvKonto
        '
        Me.tbvKonto.Location = New System.Drawing.Point(117, 107)
        Me.tbvKonto.Name = "tbvKonto"
        Me.tbvKonto.Size = New System.Drawing.Size(200, 20)
        Me.tbvKonto.TabIndex = 6
        '
        'tbbKonto
        '
        Me.tbbKonto.Location = New System.Drawing.Point(323, 107)
        Me.tbbKonto.Name = "tbbKonto"
        Me.tbbKonto.Size = New System.Drawing.Size(200, 20)
        Me.tbbKonto.TabIndex = 7
        '
        'tbvBetrag
        '
        Me.tbvBetrag.Location = New System.Drawing.Point(117, 133)
        Me.tbvBetrag.Name = "tbvBetrag"
        Me.tbvBetrag.Size = New System.Drawing.Size(200, 20)
        Me.tbvBetrag.TabIndex = 8
        '
        'tbbBetrag
        '
        Me.tbbBetrag.Location = New System.Drawing.Point(323, 133)
        Me.tbbBetrag.Name = "tbbBetrag"
        Me.tbbBetrag.Size = New System.Drawing.Size(200, 20)
        Me.tbbBetrag.TabIndex = 9
        '
        'tbvDatum
        '
        Me.tbvDatum.Location = New System.Drawing.Point(117, 159)
        Me.tbvDatum.Name = "tbvDatum"
        Me.tbvDatum.Size = New System.Drawing.Size(200, 20)
        Me.tbvDatum.TabIndex = 10
        '
        'tbbDatum
        '
        Me.tbbDatum.Location = New System.Drawing.Point(323, 159)
        Me.tbbDatum.Name = "tbbDatum"
        Me.tbbDatum.Size = New System.Drawing.Size(200, 20)
        Me.tbbDatum.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 84)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Beleg-Nr"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Was"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 110)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Kontierung"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 136)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Betrag"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 162)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(38, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Datum"
        '
        'cbein
        '
        Me.cbein.AutoSize = True
        Me.cbein.Location = New System.Drawing.Point(117, 186)
        Me.cbein.Name = "cbein"
        Me.cbein.Size = New System.Drawing.Size(40, 17)
        Me.cbein.TabIndex = 12
        Me.cbein.Text = "ein"
        Me.cbein.UseVisualStyleBackColor = True
        '
        'cbaus
        '
        Me.cbaus.AutoSize = True
        Me.cbaus.Location = New System.Drawing.Point(163, 185)
        Me.cbaus.Name = "cbaus"
        Me.cbaus.Size = New System.Drawing.Size(43, 17)
        Me.cbaus.TabIndex = 13
        Me.cbaus.Text = "aus"
        Me.cbaus.UseVisualStyleBackColor = True
        '
        'btDrucken
        '
        Me.btDrucken.Location = New System.Drawing.Point(117, 218)
        Me.btDrucken.Name = "btDrucken"
        Me.btDrucken.Size = New System.Drawing.Size(75, 23)
        Me.btDrucken.TabIndex = 14
        Me.btDrucken.Text = "Drucken"
        Me.btDrucken.UseVisualStyleBackColor = True
        '
        'btAbbrechen
        '
        Me.btAbbrechen.Location = New System.Drawing.Point(117, 288)
        Me.btAbbrechen.Name = "btAbbrechen"
        Me.btAbbrechen.Size = New System.Drawing.Size(75, 23)
        Me.btAbbrechen.TabIndex = 16
        Me.btAbbrechen.Text = "Abbrechen"
        Me.btAbbrechen.UseVisualStyleBackColor = True
        '
        'btExcel
        '
        Me.btExcel.Location = New System.Drawing.Point(117, 247)
        Me.btExcel.Name = "btExcel"
        Me.btExcel.Size = New System.Drawing.Size(75, 23)
        Me.btExcel.TabIndex = 15
        Me.btExcel.Text = "Excel"
        Me.btExcel.UseVisualStyleBackColor = True
        '
        'Drucker
        '
        Me.Drucker.UseEXDialog = True
        '
        'tbHinweis
        '
        Me.tbHinweis.Enabled = False
        Me.tbHinweis.Location = New System.Drawing.Point(323, 185)
        Me.tbHinweis.Multiline = True
        Me.tbHinweis.Name = "tbHinweis"
        Me.tbHinweis.Size = New System.Drawing.Size(200, 126)
        Me.tbHinweis.TabIndex = 17
        '
        'FStat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(555, 323)
        Me.Controls.Add(Me.tbHinweis)
        Me.Controls.Add(Me.btExcel)
        Me.Controls.Add(Me.btAbbrechen)
        Me.Controls.Add(Me.btDrucken)
        Me.Controls.Add(Me.cbaus)
        Me.Controls.Add(Me.cbein)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbbDatum)
        Me.Controls.Add(Me.tbvDatum)
        Me.Controls.Add(Me.tbbBetrag)
        Me.Controls.Add(Me.tbvBetrag)
        Me.Controls.Add(Me.tbbKonto)
        Me.Controls.Add(Me.tbvKonto)
        Me.Controls.Add(Me.tbbBeleg)
        Me.Controls.Add(Me.tbvBeleg)
        Me.Controls.Add(Me.tbbWas)
        Me.Controls.Add(Me.tbvWas)
        Me.Controls.Add(Me.tbbWer)
        Me.Controls.Add(Me.tbvWer)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FStat"
        Me.Text = "Statistik"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbvWer As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbbWer As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbvWas As System.Windows.Forms.TextBox
    Friend WithEvents tbbWas As System.Windows.Forms.TextBox
    Friend WithEvents tbvBeleg As System.Windows.Forms.TextBox
    Friend WithEvents tbbBeleg As System.Windows.Forms.TextBox
    Friend WithEvents tbvKonto As System.Windows.Forms.TextBox
    Friend WithEvents tbbKonto As System.Windows.Forms.TextBox
    Friend WithEvents tbvBetrag As System.Windows.Forms.TextBox
    Friend WithEvents tbbBetrag As System.Windows.Forms.TextBox
    Friend WithEvents tbvDatum As System.Windows.Forms.TextBox
    Friend WithEvents tbbDatum As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cbein As System.Windows.Forms.CheckBox
    Friend WithEvents cbaus As System.Windows.Forms.CheckBox
    Friend WithEvents btDrucken As System.Windows.Forms.Button
    Friend WithEvents btAbbrechen As System.Windows.Forms.Button
    Friend WithEvents btExcel As System.Windows.Forms.Button
    Friend WithEvents Drucker As System.Windows.Forms.PrintDialog
    Friend WithEvents pd1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents tbHinweis As System.Windows.Forms.TextBox

End Class
