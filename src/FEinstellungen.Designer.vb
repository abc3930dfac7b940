<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEinstellungen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FEinstellungen))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbEName = New System.Windows.Forms.TextBox()
        Me.tbEZusatz = New System.Windows.Forms.TextBox()
        Me.tbELizenz = New System.Windows.Forms.TextBox()
        Me.btEspeichern = New System.Windows.Forms.Button()
        Me.btEEnde = New System.Windows.Forms.Button()
        Me.lbEStatus = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Zusatz"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Lizenzcode"
        '
        'tbEName
        '
        Me.tbEName.Location = New System.Drawing.Point(119, 13)
        Me.tbEName.Name = "tbEName"
        Me.tbEName.Size = New System.Drawing.Size(366, 20)
        Me.tbEName.TabIndex = 0
        '
        'tbEZusatz
        '
        Me.tbEZusatz.Location = New System.Drawing.Point(119, 39)
        Me.tbEZusatz.Name = "tbEZusatz"
        Me.tbEZusatz.Size = New System.Drawing.Size(366, 20)
        Me.tbEZusatz.TabIndex = 1
        '
        'tbELizenz
        '
        Me.tbELizenz.Location = New System.Drawing.Point(119, 65)
        Me.tbELizenz.Name = "tbELizenz"
        Me.tbELizenz.Size = New System.Drawing.Size(104, 20)
        Me.tbELizenz.TabIndex = 2
        '
        'btEspeichern
        '
        Me.btEspeichern.Location = New System.Drawing.Point(119, 91)
        Me.btEspeichern.Name = "btEspeichern"
        Me.btEspeichern.Size = New System.Drawing.Size(75, 23)
        Me.btEspeichern.TabIndex = 3
        Me.btEspeichern.Text = "speichern"
        Me.btEspeichern.UseVisualStyleBackColor = True
        '
        'btEEnde
        '
        Me.btEEnde.Location = New System.Drawing.Point(410, 91)
        Me.btEEnde.Name = "btEEnde"
        Me.btEEnde.Size = New System.Drawing.Size(75, 23)
        Me.btEEnde.TabIndex = 4
        Me.btEEnde.Text = "beenden"
        Me.btEEnde.UseVisualStyleBackColor = True
        '
        'lbEStatus
        '
        Me.lbEStatus.AutoSize = True
        Me.lbEStatus.Location = New System.Drawing.Point(229, 68)
        Me.lbEStatus.Name = "lbEStatus"
        Me.lbEStatus.Size = New System.Drawing.Size(10, 13)
        Me.lbEStatus.TabIndex = 8
        Me.lbEStatus.Text = " "
        '
        'FEinstellungen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(497, 127)
        Me.Controls.Add(Me.lbEStatus)
        Me.Controls.Add(Me.btEEnde)
        Me.Controls.Add(Me.btEspeichern)
        Me.Controls.Add(Me.tbELizenz)
        Me.Controls.Add(Me.tbEZusatz)
        Me.Controls.Add(Me.tbEName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FEinstellungen"
        Me.Text = "Einstellungen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbEName As System.Windows.Forms.TextBox
    Friend WithEvents tbEZusatz As System.Windows.Forms.TextBox
    Friend WithEvents tbELizenz As System.Windows.Forms.TextBox
    Friend WithEvents btEspeichern As System.Windows.Forms.Button
    Friend WithEvents btEEnde As System.Windows.Forms.Button
    Friend WithEvents lbEStatus As System.Windows.Forms.Label
End Class
