''' <summary>
''' The print jobs (J11 to J13) as the forms wire them: print dialog, OK, and the page that the
''' PDF printer (CUPS with cups-pdf) wrote, read back with pdftotext. The licence check stays, so
''' Auszug and FStat are opened directly.
''' </summary>
Public Class DruckTests

    ' Two bookings of the previous month and two of this one, as the print tests start.
    Private Function MitBuchungen() As Form1
        Dim f As Form1 = Neu("Muster AG;Filiale Bern;")
        Dim Vm As String = Format(Now.AddMonths(-1), "MMyy")
        Buche(f, "05" & Vm, "Meier", "Miete", "1'250.50", Konto:="1000")
        Buche(f, "20" & Vm, "Post", "Porto", "20.30", Aus:=True, Konto:="1000")
        Buche(f, "03" & MMyy, "Kunde", "Verkauf", "100", Beleg:="17", Konto:="1000")
        Buche(f, "04" & MMyy, "Kiosk", "Zeitung", "3.50", Aus:=True, Konto:="2000")
        Return f
    End Function

    ' Seventy more bookings on the 2nd of this month, more than one page holds.
    Private Sub VolleSeite(ByVal f As Form1)
        For n As Integer = 1 To 70
            Buche(f, "02" & MMyy, "Kiosk", CStr(n), "1", Konto:="1000")
        Next
    End Sub

    <Fact>
    Public Sub J11_Quittung_DrucktDieGewaehlteBuchung()
        Dim f As Form1 = MitBuchungen()
        f.lv.Items(1).Selected = True

        Assert.Equal({"Muster AG", "Filiale Bern", "Quittung", "für Verkauf", "den Betrag von Fr. 100.00",
                      "dankend erhalten von: Kunde", "Datum: 03" & Monat, "Unterschrift:"},
                     Drucke(Sub() f.QuittungToolStripMenuItem.PerformClick()))
        Assert.False(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub J12_Auszug_DrucktKassenrapportMitSaldovortrag()
        Dim f As Form1 = MitBuchungen()
        Dim a As Auszug = My.Forms.Auszug
        a.Show()
        Dim Vm As Date = Now.AddMonths(-1)
        Assert.Equal({"01" & Format(Vm, ".MM.yyyy"), CStr(DateSerial(Vm.Year, Vm.Month + 1, 0))}, {a.tbVom.Text, a.tbBis.Text})
        a.rbAM.Checked = True
        Assert.Equal("01" & Monat, a.tbVom.Text)
        a.tbBis.Text = "03" & MMyy ' typed, then Enter: the box is not left

        Dim Seite As List(Of String) = Drucke(Sub() a.btDrucken.PerformClick())
        Assert.Equal("Muster AG Kassenrapport Datum: " & FormatDateTime(Now, DateFormat.ShortDate), Seite(0))
        Assert.Equal({"Filiale Bern", "Datum Text Beleg Konto Ein Aus Saldo", "Saldovortrag 1'230.20",
                      "03" & Monat & " Kunde Verkauf 17 1000 100.00 1'330.20"}, Seite.Skip(1))

        VolleSeite(f)
        a = My.Forms.Auszug
        a.Show()
        a.rbAM.Checked = True
        a.tbBis.Text = "03" & Monat
        Seite = Drucke(Sub() a.btDrucken.PerformClick())
        Assert.Equal(70, Seite.Where(Function(z) z.Contains(" Kiosk ")).Count())
        Assert.Single(Seite.Where(Function(z) z.StartsWith("Saldovortrag")))
        Assert.Equal("03" & Monat & " Kunde Verkauf 17 1000 100.00 1'400.20", Seite.Last())
    End Sub

    <Fact>
    Public Sub J13_Statistik_DrucktGefilterteZeilenUndTotale()
        Dim f As Form1 = MitBuchungen()
        Dim s As FStat = Nothing
        Dim Filter As Action = Sub()
                                   s = My.Forms.FStat
                                   s.Show()
                                   s.tbvKonto.Text = "1000"
                                   s.tbbKonto.Text = "1000"
                                   s.tbbDatum.Text = "03" & Monat ' Kunde on the bis day itself counts.
                               End Sub
        Filter()

        Dim Seite As List(Of String) = Drucke(Sub() s.btDrucken.PerformClick())
        Dim Vm As String = Format(Now.AddMonths(-1), ".MM.yyyy")
        Assert.Equal({"Muster AG Statistik Datum: " & FormatDateTime(Now, DateFormat.ShortDate), "Filiale Bern",
                      "Datum Text Beleg Konto Ein Aus Saldo",
                      "05" & Vm & " Meier Miete 1000 1'250.50 1'250.50",
                      "20" & Vm & " Post Porto 1000 20.30 1'230.20",
                      "03" & Monat & " Kunde Verkauf 17 1000 100.00 1'330.20",
                      "1'350.50 20.30"}, Seite)

        VolleSeite(f)
        Filter()
        Seite = Drucke(Sub() s.btDrucken.PerformClick())
        Assert.Equal(70, Seite.Where(Function(z) z.Contains(" Kiosk ")).Count())
        Assert.Equal("1'420.50 20.30", Seite.Last())
    End Sub

    <Fact>
    Public Sub Auszug_AbbrechenImDruckdialogUndImFormular()
        MitBuchungen()
        Dim a As Auszug = My.Forms.Auszug
        a.Show()
        Antworte("Cancel")
        a.btDrucken.PerformClick()
        Assert.Equal(1, Gesehen.Count)
        Assert.False(a.IsDisposed)
        a.btAbbruch.PerformClick()
        Assert.True(a.IsDisposed)
    End Sub
End Class
