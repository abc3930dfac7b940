<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Auszug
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Auszug))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbVom = New System.Windows.Forms.TextBox()
        Me.tbBis = New System.Windows.Forms.TextBox()
        Me.btDrucken = New System.Windows.Forms.Button()
        Me.btAbbruch = New System.Windows.Forms.Button()
        Me.Drucker = New System.Windows.Forms.PrintDialog()
        Me.pd1 = New System.Drawing.Printing.PrintDocument()
        Me.rbVM = New System.Windows.Forms.RadioButton()
        Me.rbAM = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "ab Datum"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "bis Datum"
        '
        'tbVom
        '
        Me.tbVom.Location = New System.Drawing.Point(71, 67)
        Me.tbVom.Name = "tbVom"
        Me.tbVom.Size = New System.Drawing.Size(131, 20)
        Me.tbVom.TabIndex = 0
        '
        'tbBis
        '
        Me.tbBis.Location = New System.Drawing.Point(71, 93)
        Me.tbBis.Name = "tbBis"
        Me.tbBis.Size = New System.Drawing.Size(131, 20)
        Me.tbBis.TabIndex = 1
        '
        'btDrucken
        '
        Me.btDrucken.Location = New System.Drawing.Point(12, 119)
        Me.btDrucken.Name = "btDrucken"
        Me.btDrucken.Size = New System.Drawing.Size(75, 23)
        Me.btDrucken.TabIndex = 2
        Me.btDrucken.Text = "Drucken"
        Me.btDrucken.UseVisualStyleBackColor = True
        '
        'btAbbruch
        '
        Me.btAbbruch.Location = New System.Drawing.Point(127, 119)
        Me.btAbbruch.Name = "btAbbruch"
        Me.btAbbruch.Size = New System.Drawing.Size(75, 23)
        Me.btAbbruch.TabIndex = 3
        Me.btAbbruch.Text = "Abbrechen"
        Me.btAbbruch.UseVisualStyleBackColor = True
        '
        'Drucker
        '
        Me.Drucker.UseEXDialog = True
        '
        'pd1
        '
        '
        'rbVM
        '
        Me.rbVM.AutoSize = True
        Me.rbVM.Location = New System.Drawing.Point(12, 13)
        Me.rbVM.Name = "rbVM"
        Me.rbVM.Size = New System.Drawing.Size(70, 17)
        Me.rbVM.TabIndex = 6
        Me.rbVM.TabStop = True
        Me.rbVM.Text = "Vormonat"
        Me.rbVM.UseVisualStyleBackColor = True
        '
        'rbAM
        '
        Me.rbAM.AutoSize = True
        Me.rbAM.Location = New System.Drawing.Point(12, 37)
        Me.rbAM.Name = "rbAM"
        Me.rbAM.Size = New System.Drawing.Size(98, 17)
        Me.rbAM.TabIndex = 7
        Me.rbAM.TabStop = True
        Me.rbAM.Text = "aktueller Monat"
        Me.rbAM.UseVisualStyleBackColor = True
        '
        'Auszug
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(214, 153)
        Me.Controls.Add(Me.rbAM)
        Me.Controls.Add(Me.rbVM)
        Me.Controls.Add(Me.btAbbruch)
        Me.Controls.Add(Me.btDrucken)
        Me.Controls.Add(Me.tbBis)
        Me.Controls.Add(Me.tbVom)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Auszug"
        Me.Text = "Auszug drucken"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbVom As System.Windows.Forms.TextBox
    Friend WithEvents tbBis As System.Windows.Forms.TextBox
    Friend WithEvents btDrucken As System.Windows.Forms.Button
    Friend WithEvents btAbbruch As System.Windows.Forms.Button
    Friend WithEvents Drucker As System.Windows.Forms.PrintDialog
    Friend WithEvents pd1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents rbVM As System.Windows.Forms.RadioButton
    Friend WithEvents rbAM As System.Windows.Forms.RadioButton
End Class
