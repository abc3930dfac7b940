''' <summary>
''' The main window's jobs (J1 to J8, J15) and the rules they rest on, through Form1 as the user
''' drives it.
''' </summary>
Public Class Form1Tests

    <Fact>
    Public Sub J1_Start_ZeigtTitelUndLegtDieDatenbankAn()
        ' Not shown here, so My.Application.Run starts Form1 as the program does; the timer reads
        ' the window once the loop runs and closes it, which lets Run return.
        Neu("Muster AG;Filiale Bern;", Zeigen:=False)
        Dim Titel As String = "", Ab As String = "", Liste As List(Of String) = Nothing
        Dim Warten As New Timer With {.Interval = 100}
        AddHandler Warten.Tick, Sub()
                                    Warten.Stop()
                                    Titel = My.Forms.Form1.Text
                                    Ab = My.Forms.Form1.tbAnzeigeab.Text
                                    Liste = Zeilen(My.Forms.Form1)
                                    My.Forms.Form1.Close()
                                End Sub
        Warten.Start()
        My.Application.Run(New String() {})

        Assert.Equal("Kassenbuch - Muster AG, Filiale Bern", Titel)
        Assert.Equal("01" & Monat, Ab)
        ' An empty book still lists one Saldovortrag row, dated the first of this month, with 0.00
        ' as balance.
        Assert.Equal({"01" & Monat & "|Saldovortrag|||||0.00|"}, Liste)
        Assert.True(File.Exists("Kasse.sdf"))
        Assert.Empty(Tabelle())
    End Sub

    <Fact>
    Public Sub J2_Buchen_NormalisiertUndZeigtEinAusSaldo()
        Dim f As Form1 = Neu()
        ' Apostrophe and decimal comma are expected stored as 1250.50 and shown as 1'250.50.
        Buche(f, "10" & MMyy, "Meier", "Miete", "1'250,50", Beleg:="7", Konto:="1000")
        ' The minus on an Aus amount is dropped, so the balance runs 1'250.50 - 20.30 = 1'230.20;
        ' an empty Was leaves a space after Wer in the list.
        Buche(f, "12" & MMyy, "Post", "", "-20.30", Aus:=True)

        Dim Tag10 As String = Format(Now, "yyyyMM") & "10"
        Dim Tag12 As String = Format(Now, "yyyyMM") & "12"
        ' BKey is yyyyMMdd of the booking date and a five-digit suffix, 00000 for a day's first
        ' booking.
        Assert.Equal({Tag10 & "00000|10" & Monat & "|Meier|Miete|7|1000|1250.50|Ein",
                      Tag12 & "00000|12" & Monat & "|Post||||20.30|Aus"}, Tabelle())
        ' List cells: date, Wer and Was joined, Beleg, Konto, Ein, Aus, running balance, BKey.
        Assert.Equal({"10" & Monat & "|Meier Miete|7|1000|1'250.50||1'250.50|" & Tag10 & "00000",
                      "12" & Monat & "|Post ||||20.30|1'230.20|" & Tag12 & "00000"}, Zeilen(f))
        Assert.Equal("", f.tbWer.Text & f.tbWas.Text & f.tbBetrag.Text)
    End Sub

    <Fact>
    Public Sub J3_AnzeigeAb_MitSaldovortragUndMonatsklicks()
        Dim f As Form1 = Neu()
        Dim Vm As Date = Now.AddMonths(-1)
        Buche(f, "05" & Format(Vm, "MMyy"), "Meier", "Miete", "100")
        Buche(f, "20" & Format(Vm, "MMyy"), "Post", "", "30", Aus:=True)
        Buche(f, "03" & MMyy, "Kunde", "Verkauf", "50")

        ' Starting on the 15th of last month folds the booking of the 5th into a Saldovortrag of
        ' 100.00; then 100 - 30 = 70 and 70 + 50 = 120.
        Tippe(f.tbAnzeigeab, "15" & Format(Vm, "MMyy"))
        Assert.Equal("15" & Format(Vm, ".MM.yyyy"), f.tbAnzeigeab.Text)
        Assert.Equal({"|Saldovortrag|||||100.00|", "20" & Format(Vm, ".MM.yyyy") & "|Post ||||30.00|70.00|", "03" & Monat & "|Kunde Verkauf|||50.00||120.00|"},
                     Zeilen(f).Select(Function(z) z.Substring(0, z.LastIndexOf("|") + 1)).ToArray())

        ' A left click steps back to the first of the month before the one shown, here two months
        ' back.
        Löse(f.Label7, "MouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.Equal("01" & Format(Now.AddMonths(-2), ".MM.yyyy"), f.tbAnzeigeab.Text)
        Assert.Equal(3, f.lv.Items.Count)

        ' Each right click steps one month forward; at next month only the Saldovortrag of 120.00
        ' is left.
        For i As Integer = 1 To 3
            Löse(f.Label7, "MouseClick", New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
        Next
        Dim Nm As String = "01" & Format(Now.AddMonths(1), ".MM.yyyy")
        Assert.Equal({Nm & "|Saldovortrag|||||120.00|"}, Zeilen(f))

        ' The impossible day is not kept: from the next month shown before, the left click would
        ' give this month, yet it gives last month.
        Tippe(f.tbAnzeigeab, "321226")
        Löse(f.Label7, "MouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.Equal("01" & Format(Now.AddMonths(-1), ".MM.yyyy"), f.tbAnzeigeab.Text)

        ' A double click returns to the first of this month: the Saldovortrag row and the booking
        ' of the 3rd.
        Löse(f.Label7, "DoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
        Assert.Equal("01" & Monat, f.tbAnzeigeab.Text)
        Assert.Equal(2, f.lv.Items.Count)
    End Sub

    <Fact>
    Public Sub J4_Aendern_FuelltFelderUndErsetztDieBuchung()
        Dim f As Form1 = Neu()
        Buche(f, "10" & MMyy, "Meier", "Miete", "12.50", Beleg:="3", Konto:="1000")
        Buche(f, "11" & MMyy, "Post", "Porto", "2", Aus:=True)

        f.lv.Items(0).Selected = True
        ' Selecting a row fills the fields; the amount comes back as the number 12.5, without the
        ' stored trailing zero.
        Assert.Equal({"10" & Monat, "Meier", "Miete", "3", "1000", "12.5"}, {f.tbDatum.Text, f.tbWer.Text, f.tbWas.Text, f.tbBeleg.Text, f.tbKonto.Text, f.tbBetrag.Text})
        ' The new date gives a new key, so the edited booking's old row on the 10th is gone.
        Tippe(f.tbDatum, "14" & MMyy)
        f.tbBetrag.Text = "15"
        f.btOK.PerformClick()

        Dim Tag As String = Format(Now, "yyyyMM")
        Assert.Equal({Tag & "1100000|11" & Monat & "|Post|Porto|||2|Aus",
                      Tag & "1400000|14" & Monat & "|Meier|Miete|3|1000|15|Ein"}, Tabelle())

        ' A row chosen and let go again: the next booking is a new one.
        f.lv.Items(0).Selected = True
        f.lv.Items(0).Selected = False
        Buche(f, "15" & MMyy, "Kiosk", "", "1")
        Assert.Equal(3, Tabelle().Count)
    End Sub

    <Fact>
    Public Sub J5_Kopieren_BuchtEineZweiteGleicheBuchung()
        Dim f As Form1 = Neu()
        Buche(f, "10" & MMyy, "Meier", "Miete", "12.50", Aus:=True)

        f.lv.Items(0).Selected = True
        f.KopierenToolStripMenuItem.PerformClick()
        f.btOK.PerformClick()

        ' Kopieren keeps the fields without the edit, so OK adds a row on the same day with the
        ' next suffix 00001 and the amount as the field held it, 12.5.
        Dim Tag As String = Format(Now, "yyyyMM10")
        Assert.Equal({Tag & "00000|10" & Monat & "|Meier|Miete|||12.50|Aus",
                      Tag & "00001|10" & Monat & "|Meier|Miete|||12.5|Aus"}, Tabelle())
    End Sub

    <Fact>
    Public Sub J6_Loeschen_NachRueckfrage()
        Dim f As Form1 = Neu()
        Buche(f, "10" & MMyy, "Meier", "Miete", "12")
        Buche(f, "11" & MMyy, "Post", "Porto", "2", Aus:=True)

        f.lv.Items(0).Selected = True
        Antworte("OK", "OK")
        f.LöschenToolStripMenuItem.PerformClick()

        Assert.Equal({"Wollen Sie wirklich diese Buchung löschen?", "Buchung gelöscht!"}, Gesehen)
        Assert.Equal({Format(Now, "yyyyMM11") & "00000|11" & Monat & "|Post|Porto|||2|Aus"}, Tabelle())
        Assert.Single(Zeilen(f))
    End Sub

    <Fact>
    Public Sub J7_EingabefelderLeeren()
        Dim f As Form1 = Neu()
        f.tbDatum.Text = "01.01.2020"
        For Each tb As TextBox In {f.tbWer, f.tbWas, f.tbBeleg, f.tbKonto, f.tbBetrag}
            tb.Text = "x"
        Next

        f.FelderLeerenToolStripMenuItem.PerformClick()

        Assert.Equal(FormatDateTime(Now, DateFormat.ShortDate), f.tbDatum.Text)
        Assert.Equal("", f.tbWer.Text & f.tbWas.Text & f.tbBeleg.Text & f.tbKonto.Text & f.tbBetrag.Text)
    End Sub

    <Fact>
    Public Sub J8_AlteBuchungenLoeschen_HinterlaesstSaldovortrag()
        Dim f As Form1 = Neu()
        Buche(f, "101126", "Meier", "Miete", "100")
        Buche(f, "151126", "Post", "Porto", "30", Aus:=True)
        Buche(f, "151126", "Kiosk", "", "5")
        Buche(f, "201126", "Kunde", "", "7")

        ' The first answer is no date, so the input box asks again, as its title seen twice shows;
        ' then the cut-off day and OK to the question.
        Antworte("99.99.99", "151126", "OK")
        f.AlteBuchungenLöschenToolStripMenuItem.PerformClick()

        Assert.Equal({"alte Buchungen löschen", "alte Buchungen löschen", "Wollen Sie wirklich alle Buchungen bis und mit 15.11.2026 löschen?"}, Gesehen)
        ' Bookings up to and including the cut-off become one Saldovortrag Ein row on that day:
        ' 100 - 30 + 5 = 75.
        Assert.Equal({"2026111500000|15.11.2026|Saldovortrag||||75|Ein",
                      "2026112000000|20.11.2026|Kunde||||7|Ein"}, Tabelle())
    End Sub

    <Fact>
    Public Sub J15_Beenden_SchliesstDasHauptfenster()
        Dim f As Form1 = Neu()
        f.BeendenToolStripMenuItem.PerformClick()
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub Datumsfeld_NimmtTTMMJJUndLeertUngueltiges()
        Dim f As Form1 = Neu()
        Tippe(f.tbDatum, "150326")
        Assert.Equal("15.03.2026", f.tbDatum.Text)
        Assert.Equal(Color.White, f.tbDatum.BackColor)

        ' The 31st of February does not exist, so the field is emptied and turns red; an empty
        ' field then gets today's date.
        Tippe(f.tbDatum, "310224")
        Assert.Equal("", f.tbDatum.Text)
        Assert.Equal(Color.Red, f.tbDatum.BackColor)

        Tippe(f.tbDatum, "")
        Assert.Equal(FormatDateTime(Now, DateFormat.ShortDate), f.tbDatum.Text)
    End Sub

    <Fact>
    Public Sub Buchen_OhneWerWasOderBetrag_MeldetUndSpeichertNichts()
        Dim f As Form1 = Neu()
        Antworte("OK", "OK")
        ' No Wer and no Was gives the first message; an amount of 0 gives the second, which also
        ' clears the amount; nothing is stored.
        Buche(f, "10" & MMyy, "", "", "12")
        Buche(f, "10" & MMyy, "Meier", "", "0")

        Assert.Equal({"Bitte «Wer» oder «Was» erfassen", "Bitte Betrag eingeben"}, Gesehen)
        Assert.Equal("", f.tbBetrag.Text)
        Assert.Empty(Tabelle())
    End Sub

    <Fact>
    Public Sub Schluessel_NimmtDenKleinstenFreienZusatz()
        Dim f As Form1 = Neu()
        For Each Wer As String In {"A", "B", "C"}
            Buche(f, "10" & MMyy, Wer, "", "1")
        Next
        ' Deleting the middle booking frees suffix 00001, and the next booking that day takes it
        ' rather than 00003.
        f.lv.Items(1).Selected = True
        Antworte("OK", "OK")
        f.LöschenToolStripMenuItem.PerformClick()
        Buche(f, "10" & MMyy, "D", "", "1")

        Dim Tag As String = Format(Now, "yyyyMM10")
        ' Take(3) keeps BKey, Datum and Wer, and the index filter drops Datum.
        Assert.Equal({Tag & "00000|A", Tag & "00001|D", Tag & "00002|C"},
                     Tabelle().Select(Function(z) String.Join("|", z.Split("|"c).Take(3).Where(Function(s, i) i <> 1))).ToArray())
    End Sub

    <Fact>
    Public Sub Abbrechen_LaesstDieBuchungenStehen()
        Dim f As Form1 = Neu()
        Buche(f, "10" & MMyy, "Meier", "Miete", "12")

        f.lv.Items(0).Selected = True
        ' Cancel at the delete question, at the first input box, and after a date at the question:
        ' four dialogs, and the booking stays.
        Antworte("Cancel")
        f.LöschenToolStripMenuItem.PerformClick()
        Antworte("Cancel")
        f.AlteBuchungenLöschenToolStripMenuItem.PerformClick()
        Antworte("311299", "Cancel")
        f.AlteBuchungenLöschenToolStripMenuItem.PerformClick()

        Assert.Equal(4, Gesehen.Count)
        Assert.Single(Tabelle())
    End Sub
End Class
