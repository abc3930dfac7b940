''' <summary>
''' The Statistik form's filters and its export to Excel (J14), which here reaches the stand-in
''' from stubs/. The licence check stays, so FStat is opened directly.
''' </summary>
Public Class StatistikTests

    ' Three bookings, then FStat open, as the tests of the Statistik form start.
    Private Function Statistik() As FStat
        Dim f As Form1 = Neu("Muster AG;Filiale Bern;")
        Buche(f, "10" & MMyy, "Meier", "Miete", "1250.50", Konto:="1000")
        Buche(f, "11" & MMyy, "Post", "Porto", "20.30", Aus:=True, Konto:="1000")
        Buche(f, "12" & MMyy, "Kleiner", "Verkauf", "5", Konto:="2000")
        My.Forms.FStat.Show()
        Return My.Forms.FStat
    End Function

    ' What the Excel stand-in wrote while FStat's button "Excel" ran.
    Private Function Excel(ByVal s As FStat) As String()
        Dim Blatt As New StringWriter()
        Dim Vorher As TextWriter = Console.Out
        Console.SetOut(Blatt)
        Try
            s.btExcel.PerformClick()
        Finally
            Console.SetOut(Vorher)
        End Try
        Return Blatt.ToString().Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    <Fact>
    Public Sub J14_Excel_SchreibtKopfGefilterteZeilenUndTotal()
        Dim s As FStat = Statistik()
        s.tbvKonto.Text = "1000"
        s.tbbKonto.Text = "2000"
        ' The bis day itself counts; Kleiner on the 12th stays out by its date alone.
        s.tbvDatum.Text = "10" & Monat
        s.tbbDatum.Text = "11" & Monat

        Assert.Equal({"A1 = Muster AG", "A2 = Filiale Bern", "C1 = Statistik", "G1 = Datum:", "H1 = " & FormatDateTime(Now, DateFormat.ShortDate),
                      "A4 = Datum", "B4 = Wer", "C4 = Was", "D4 = Beleg", "E4 = Konto", "F4 = Ein", "G4 = Aus", "H4 = Saldo",
                      "A5 = 10" & Monat, "B5 = Meier", "C5 = Miete", "D5 = ", "E5 = 1000", "F5 = 1250.50", "H5 = 1250.5",
                      "A6 = 11" & Monat, "B6 = Post", "C6 = Porto", "D6 = ", "E6 = 1000", "G6 = 20.30", "H6 = 1230.2",
                      "C8 = Total", "F8 = =SUM(F5:F7)", "G8 = =SUM(G5:G7)"}, Excel(s))
        Assert.True(s.IsDisposed)
    End Sub

    <Fact>
    Public Sub KlickAufBis_WechseltZurBegriffsucheUndEinAusFiltert()
        Dim s As FStat = Statistik()
        Löse(s.Label2, "Click")
        Assert.False(s.tbbWer.Enabled)
        Löse(s.Label2, "Click")
        Assert.True(s.tbbWer.Enabled)
        Löse(s.Label2, "Click")
        s.tbvWer.Text = "e"
        s.cbaus.Checked = False

        Dim Zeilen As String() = Excel(s)
        Assert.Equal({"B5 = Meier", "B6 = Kleiner"}, Zeilen.Where(Function(z) z.StartsWith("B") AndAlso Not z.StartsWith("B4")).ToArray())
        Assert.Contains("H6 = 1255.5", Zeilen)
    End Sub

    <Fact>
    Public Sub Betrag_MitDezimalkommaUndNurVon_VergleichtDenWert()
        Dim s As FStat = Statistik()
        s.tbvBetrag.Text = "20,30"
        Assert.Equal({"B5 = Meier", "B6 = Post"}, Excel(s).Where(Function(z) z.StartsWith("B") AndAlso Not z.StartsWith("B4")).ToArray())

        s = My.Forms.FStat
        s.Show()
        Löse(s.Label2, "Click")
        s.tbvBetrag.Text = "20,30"
        Assert.Equal({"B5 = Post"}, Excel(s).Where(Function(z) z.StartsWith("B") AndAlso Not z.StartsWith("B4")).ToArray())
    End Sub
End Class
