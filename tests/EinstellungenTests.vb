''' <summary>
''' Settings (J9) and the licence gate in front of Auszug and Statistik (J10).
''' </summary>
Public Class EinstellungenTests

    <Fact>
    Public Sub J9_Einstellungen_ZeigenUndSchreibenKasseIni()
        Dim f As Form1 = Neu("Muster AG;Filiale Bern;AB12345X")
        f.EinstellungenToolStripMenuItem.PerformClick()
        Dim e As FEinstellungen = My.Forms.FEinstellungen
        ' Kasse.ini holds name, suffix and licence code split by ';', and this code is expected to
        ' be flagged invalid as soon as the settings open.
        Assert.Equal({"Muster AG", "Filiale Bern", "AB12345X", "Lizenzcode ungültig!"}, {e.tbEName.Text, e.tbEZusatz.Text, e.tbELizenz.Text, e.lbEStatus.Text})

        e.lbEStatus.Text = ""
        ' The status is cleared first, so the message can only come from leaving the licence
        ' field.
        Tippe(e.tbELizenz, "XY")
        Assert.Equal("Lizenzcode ungültig!", e.lbEStatus.Text)

        e.tbEName.Text = "Neu GmbH"
        e.tbEZusatz.Text = "Zürich"
        e.btEspeichern.PerformClick()
        ' Saving writes the fields in the same ';' order with no line end; the main window's title
        ' and fields change at once.
        Assert.Equal("Neu GmbH;Zürich;XY", File.ReadAllText("Kasse.ini"))
        Assert.Equal("Kassenbuch - Neu GmbH, Zürich", f.Text)
        Assert.Equal("Neu GmbH, Zürich", f.wName & ", " & f.wZusatz)
    End Sub

    <Fact>
    Public Sub J10_OhneGueltigenLizenzcode_WerdenAuszugUndStatistikVerweigert()
        Dim f As Form1 = Neu("Muster AG;Filiale Bern;AB12345X")
        Antworte("OK", "OK")
        f.RapportToolStripMenuItem.PerformClick()
        f.StatistikToolStripMenuItem.PerformClick()

        Dim Bezug As String = " nur mit gültigem Lizenzcode erstellbar." & vbCrLf & vbCrLf & "Diesen erhalten Sie von info@vendor.example"
        Assert.Equal({"Auszug" & Bezug, "Statistik" & Bezug}, Gesehen)

        ' Ctrl+T is Statistik's own key; Ctrl+S stays with "speichern".
        Antworte("OK", "OK")
        ' Taste goes through ProcessCmdKey as a menu shortcut would; with Wer and Was empty,
        ' Ctrl+S ends in the booking check's message.
        Taste(f, Keys.Control Or Keys.T)
        Taste(f, Keys.Control Or Keys.S)
        Assert.Equal({"Statistik" & Bezug, "Bitte «Wer» oder «Was» erfassen"}, Gesehen.Skip(2))
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(x) TypeOf x Is Auszug OrElse TypeOf x Is FStat)
    End Sub
End Class
