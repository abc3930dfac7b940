' Keeps a cash book in a local SQL Server Compact file and lets the user book, edit, copy and
' delete entries and print receipts from one form. Every database access goes through the shared
' connection Vrb, command Bf and reader rdr, so each step resets Bf's text and parameters and
' closes rdr before the next command. Rows are keyed as yyyyMMdd plus a five-digit counter, which
' makes key order the date order that Anzeige relies on for its running balance. Selecting a list
' row loads the booking and remembers its key in wKey, and saving deletes that row and inserts the
' edited data under a fresh key. A licence string read from Kasse.ini at start-up decides whether
' the report and statistics windows may open.
Imports System.Data.SqlServerCe


Public Class Form1
    Dim SQLDB As String = "Data Source=Kasse.sdf"
    ''' <summary>
    ''' Used only by makeDBF, to create the database file on first start.
    ''' </summary>
    Dim engine As New SqlCeEngine(SQLDB)
    Dim Vrb As New SqlCeConnection(SQLDB)
    Dim Bf As SqlCeCommand = Vrb.CreateCommand
    Dim rdr As SqlCeDataReader
    '
    Dim wKey As String = ""
    ''' <summary>
    ''' Starts True and is recomputed by lizcheck during load; the report and statistics menu items
    ''' check it.
    ''' </summary>
    Dim wLicOK As Boolean = True
    '
    Public wName As String = ""
    Public wZusatz As String = ""
    Public wLizenz As String = ""
    '
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.AcceptButton = btOK                                              ' Form:AcceptButton = btOK 
        KopierenToolStripMenuItem.Enabled = False
        LöschenToolStripMenuItem.Enabled = False
        QuittungToolStripMenuItem.Enabled = False
        ' makeDBF also opens Vrb, so the following Open is skipped on a first run; the file has to
        ' exist before the connection can be opened.
        If System.IO.File.Exists("Kasse.sdf") = False Then makeDBF()
        If Vrb.State = ConnectionState.Closed Then Vrb.Open()
        rbEin.Checked = True                                                ' Buchungs-Art = Einnahme
        tbDatum.Text = FormatDateTime(Now, DateFormat.ShortDate)            ' Datum Feld
        ' Starts the list at the first day of the current month, in the dd.MM.yyyy layout that
        ' Anzeige cuts into a key.
        tbAnzeigeab.Text = "01." + Format(Now, "MM") + "." + Format(Now, "yyyy") ' Anzeige ab
        Call Anzeige()                                                      ' Listview füllen
        ' Runs after the list is filled; it sets the window title and wLicOK.
        lizcheck()
        ' ToolTip
        tt1.SetToolTip(Label7, "Durch klicken wird das Datum auf den ersten des Vormonates gesetzt") ' wird im oberen Label7 hervergehoben
    End Sub
    Private Sub tbDatum_Validate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbDatum.Leave ' Datumfeld Formatierung
        If tbDatum.Text = "" Then tbDatum.Text = FormatDateTime(Now, DateFormat.ShortDate) ' Wenn leer, Aktuelles Datum einsetzen
        ' Six digits without dots are read as ddMMyy, so 123456 becomes 12.34.56, which TryParse
        ' then accepts or rejects.
        If InStr(tbDatum.Text, ".") = 0 And Len(tbDatum.Text) = 6 Then tbDatum.Text = Strings.Left(tbDatum.Text, 2) & "." & Mid(tbDatum.Text, 3, 2) & "." & Strings.Right(tbDatum.Text, 2) ' Zeichen einfügen
        tbDatum.BackColor = Color.White ' zurück auf Weiss
        Dim s_Date As DateTime
        ' An invalid entry is blanked, marked red and given focus again, so the user cannot leave
        ' the field with bad text.
        If DateTime.TryParse(tbDatum.Text, s_Date) = False Then ' Wenn kein gültiges Datum     
            tbDatum.Text = ""
            tbDatum.BackColor = Color.Red                       '   zurückspringen
            tbDatum.Focus()                                     ' Und rot markieren
        Else                                                    ' Wenn Gültig
            ' Rewrites accepted text in the short date form, which btOK_Click cuts by position
            ' into yyyyMMdd.
            tbDatum.Text = FormatDateTime(tbDatum.Text, DateFormat.ShortDate)   ' Formatieren
        End If

    End Sub
    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click, SpeichernToolStripMenuItem.Click ' Buchen
        If Vrb.State = ConnectionState.Closed Then Vrb.Open() 'Verbindung herstellen, falls sie geschlossen ist
        ' A booking needs at least one of Wer or Was and a non-zero amount; Val reads only leading
        ' digits, so text such as abc counts as zero.
        If tbWas.Text = "" And tbWer.Text = "" Then           ' Was Wer Fehlerverhinderung
            MsgBox("Bitte «Wer» oder «Was» erfassen")
            tbWer.Focus()
        ElseIf Val(tbBetrag.Text) = 0 Then                    ' Betrag Fehlerverhinderung
            MsgBox("Bitte Betrag eingeben")
            tbBetrag.Text = ""
            tbBetrag.Focus()
        Else
            ' Val only understands a dot as the decimal separator, so 12,50 becomes 12.50 and is
            ' read as 12.5 rather than 12.
            tbBetrag.Text = Replace(tbBetrag.Text, ",", ".")  ' Komma durch Punkt ersetzen
            ' The sign is carried by the Ein/Aus choice, so amounts are stored unsigned and -20
            ' becomes 20.
            tbBetrag.Text = Replace(tbBetrag.Text, "-", "")   ' Minuszeichen eliminieren
            Dim tKey As String = ""                           ' für den Key
            ' Editing works as delete plus insert: the old row goes first, so a changed date
            ' yields a key under the new date.
            If wKey <> "" Then
                Bf.Parameters.Clear()
                Bf.CommandText = "Delete Buchung where BKey = @BKey"
                Bf.Parameters.AddWithValue("@BKey", wKey)
                Bf.ExecuteNonQuery()
            End If

            'key finden
            Dim x As Integer = -1                                   ' Zähler, startet bei 0
            ' Assumes dd.MM.yyyy in tbDatum. The year, month and day are cut out by position to
            ' form the date part of the key.
            Dim tDatum As String = Strings.Right(tbDatum.Text, 4) + Mid(tbDatum.Text, 4, 2) + Strings.Left(tbDatum.Text, 2) ' Key = Datum
            ' Probes counters 00000, 00001 and so on until a key with no row is found, so the
            ' third booking on a day gets counter 00002.
            Do                                                      ' eine Runde
                x += 1                                              ' X = X+1
                Bf.Parameters.Clear()
                Bf.CommandText = "Select * from Buchung where BKey = @BKey"   ' Suchbefehl
                Bf.Parameters.AddWithValue("@BKey", tDatum + Format(x, "00000"))
                rdr = Bf.ExecuteReader()        ' Suchen
                ' Leaving the loop here skips the Close inside it, which is why the reader is
                ' closed again right after the loop.
                If rdr.Read() = False Then Exit Do                  ' bis kein Datensatz gefunden
                rdr.Close()
            Loop                                                    ' Ende
            rdr.Close()
            tKey = tDatum + Format(x, "00000")                      ' freier Key gefunden
            Bf.Parameters.Clear()
            Bf.CommandText = "Select * from Buchung where BKey = @BKey"
            Bf.Parameters.AddWithValue("@BKey", tKey)
            rdr = Bf.ExecuteReader()        ' Suchen
            If rdr.Read() <> False Then
                Bf.Parameters.Clear()
                Bf.CommandText = "Update Buchung set "
                Bf.CommandText += "Datum=@Datum, "
                Bf.CommandText += "Wer=@Wer, "
                Bf.CommandText += "Was=@Was, "
                Bf.CommandText += "Beleg=@Beleg, "
                Bf.CommandText += "Konto=@Konto, "
                Bf.CommandText += "Betrag=@Betrag, "
                ' The direction is written as a literal Ein or Aus chosen from the radio buttons,
                ' not passed as a parameter.
                If rbEin.Checked = True Then Bf.CommandText += "EinAus='Ein' "
                If rbAus.Checked = True Then Bf.CommandText += "EinAus='Aus' "
                Bf.CommandText += " where BKey = @BKey"
                Bf.Parameters.AddWithValue("@Datum", tbDatum.Text)
                Bf.Parameters.AddWithValue("@Wer", tbWer.Text)
                Bf.Parameters.AddWithValue("@Was", tbWas.Text)
                Bf.Parameters.AddWithValue("@Beleg", tbBeleg.Text)
                Bf.Parameters.AddWithValue("@Konto", tbKonto.Text)
                ' Apostrophes used as thousands separators are dropped, so 1'250.00 is stored as
                ' 1250.00.
                Bf.Parameters.AddWithValue("@Betrag", Replace(tbBetrag.Text, "'", ""))
                Bf.Parameters.AddWithValue("@BKey", tKey)
            Else

                Bf.Parameters.Clear()
                Bf.CommandText = "Insert into Buchung (BKey, Datum, Wer, Was, Beleg, Konto, Betrag, EinAus) values ("
                Bf.CommandText += "@BKey, "                                                         'Key
                Bf.CommandText += "@Datum, "                                                        'Datum
                Bf.CommandText += "@Wer, "                                                          'Wer
                Bf.CommandText += "@Was, "                                                          ' Was
                Bf.CommandText += "@Beleg, "                                                        ' Beleg
                Bf.CommandText += "@Konto, "                                                        ' Konto
                Bf.CommandText += "@Betrag, "                                                       ' Betrag
                If rbEin.Checked = True Then Bf.CommandText += "'Ein')"                             ' Ein
                If rbAus.Checked = True Then Bf.CommandText += "'Aus')"                             ' Aus
                Bf.Parameters.AddWithValue("@BKey", tKey)
                Bf.Parameters.AddWithValue("@Datum", tbDatum.Text)
                Bf.Parameters.AddWithValue("@Wer", tbWer.Text)
                Bf.Parameters.AddWithValue("@Was", tbWas.Text)
                Bf.Parameters.AddWithValue("@Beleg", tbBeleg.Text)
                Bf.Parameters.AddWithValue("@Konto", tbKonto.Text)
                Bf.Parameters.AddWithValue("@Betrag", Replace(tbBetrag.Text, "'", ""))
            End If
            ' The shared reader must be closed before the shared command runs the write.
            rdr.Close()
            Bf.ExecuteNonQuery()

            ' Daten eintragen
            ' felder löschen
            tbWer.Text = ""
            tbWas.Text = ""
            tbBeleg.Text = ""
            tbKonto.Text = ""
            tbBetrag.Text = ""

            ' Clearing wKey keeps the next save from deleting a booking, and the menu items that
            ' need a selection are disabled to match.
            wKey = "" ' buchung wird als neu gemacht
            Call Anzeige()
            KopierenToolStripMenuItem.Enabled = False
            LöschenToolStripMenuItem.Enabled = False
            QuittungToolStripMenuItem.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the list from scratch. It reads all bookings in key order and keeps a running
    ''' balance over every row, but it lists only rows whose key is at or after the start date in
    ''' tbAnzeigeab.
    ''' </summary>
    Private Sub Anzeige()                                      ' Anzeige in ListView und Total berechnen
        Dim FromKey As String = "00000101"                     ' ab welchem datum anzeigen
        ' dd.MM.yyyy becomes yyyyMMdd, so a plain string comparison with the stored keys works as
        ' a date comparison; the default 00000101 is below any real key and shows everything.
        If tbAnzeigeab.Text <> "" Then FromKey = Strings.Right(tbAnzeigeab.Text, 4) + Mid(tbAnzeigeab.Text, 4, 2) + Strings.Left(tbAnzeigeab.Text, 2) ' Key Datum ab-Anzeige-Wert gegeben

        Dim wSaldo As Decimal = 0
        Dim Zaehler As Integer = 0
        Dim wEin As Decimal = 0
        Dim wAus As Decimal = 0

        'Listview Formatieren
        Dim itm As ListViewItem                 'Einzelne Items in der Liste
        lv.Clear()                              'Liste leeren
        lv.FullRowSelect = True
        lv.Columns.Add("Datum", 80)
        lv.Columns.Add("Text", 300)
        lv.Columns.Add("Beleg", 70)
        lv.Columns.Add("Konto", 70)
        lv.Columns.Add("Ein", 80)
        lv.Columns.Add("Aus", 80)
        lv.Columns.Add("Saldo", 100)
        lv.Columns(2).TextAlign = HorizontalAlignment.Right
        lv.Columns(4).TextAlign = HorizontalAlignment.Right
        lv.Columns(5).TextAlign = HorizontalAlignment.Right
        lv.Columns(6).TextAlign = HorizontalAlignment.Right
        ' This zero-width eighth column holds the row key, which lv_SelectedIndexChanged reads to
        ' find the booking.
        lv.Columns.Add("", 0)
        lv.View = View.Details

        'Listen füllen
        Bf.Parameters.Clear()
        ' Key order is required because the balance is accumulated row by row.
        Bf.CommandText = "Select * from Buchung order by BKey"            ' Sortierung nach Feld Datum
        rdr = Bf.ExecuteReader()
        Do While rdr.Read()           ' Solange Datensätze vorhanden
            Dim Anzeigen As Boolean = False
            If rdr.GetValue(0) >= FromKey Then Anzeigen = True
            Zaehler += 1
            ' When the first shown row is not the first row read, a carry-forward line comes first
            ' with the balance of all earlier rows, since this row's amount is only added below.
            ' If the very first row already qualifies, no carry-forward line appears.
            If Zaehler > 1 And lv.Items.Count = 0 And Anzeigen = True Then ' erste Zeile wenn nach Anzeige_ab 
                itm = lv.Items.Add("")
                itm.SubItems.Add("Saldovortrag")
                itm.SubItems.Add("")
                itm.SubItems.Add("")
                itm.SubItems.Add("")
                itm.SubItems.Add("")
                itm.SubItems.Add(Format(wSaldo, "#,##0.00"))
                itm.SubItems.Add("")
            End If

            ' Column indexes follow the table layout from makeDBF: 0 key, 1 date, 2 Wer, 3 Was, 4
            ' Beleg, 5 Konto, 6 amount, 7 Ein/Aus. The amount is text and is read with Val.
            If rdr.GetValue(7) = "Ein" Then
                wSaldo = wSaldo + Val(rdr.GetValue(6)) ' Betrag Addieren
                wEin = Val(rdr.GetValue(6))
                wAus = 0
            End If
            If rdr.GetValue(7) = "Aus" Then
                wSaldo = wSaldo - Val(rdr.GetValue(6)) ' Betrag abziehen
                wEin = 0
                wAus = Val(rdr.GetValue(6))
            End If

            If rdr.GetValue(0) >= FromKey Then
                itm = lv.Items.Add(rdr.GetValue(1))     ' Datum
                ' Wer and Was share one column, joined by a space.
                itm.SubItems.Add(rdr.GetValue(2) & " " & rdr.GetValue(3)) ' Text
                itm.SubItems.Add(rdr.GetValue(4)) ' Beleg
                itm.SubItems.Add(rdr.GetValue(5)) ' Konto
                ' Each pair of checks adds exactly one cell, blank or formatted, so Saldo and the
                ' key always land in columns 6 and 7.
                If wEin = 0 Then itm.SubItems.Add("") ' Ein
                If wEin <> 0 Then itm.SubItems.Add(Format(wEin, "#,##0.00")) ' Ein
                If wAus = 0 Then itm.SubItems.Add("") ' Aus
                If wAus <> 0 Then itm.SubItems.Add(Format(wAus, "#,##0.00")) ' Aus
                itm.SubItems.Add(Format(wSaldo, "#,##0.00")) ' Saldo
                itm.SubItems.Add(rdr.GetValue(0)) ' Key
            End If

        Loop
        rdr.Close()

        ' When no row is at or after the start date, a single carry-forward line dated with the
        ' start date shows the balance of all bookings.
        If lv.Items.Count = 0 Then
            itm = lv.Items.Add(tbAnzeigeab.Text) ' Datum
            itm.SubItems.Add("Saldovortrag") ' Vortrag
            itm.SubItems.Add("")
            itm.SubItems.Add("")
            itm.SubItems.Add("")
            itm.SubItems.Add("")
            itm.SubItems.Add(Format(wSaldo, "#,##0.00"))
            ' Its key cell is empty, so selecting this line loads nothing.
            itm.SubItems.Add("")
        End If

    End Sub
    ''' <summary>
    ''' Creates Kasse.sdf with the table Buchung and leaves Vrb open. Every column except the key is
    ''' ntext, so dates and amounts are stored as text and converted where they are read.
    ''' </summary>
    Private Sub makeDBF()            ' Datenbank erstellen
        engine.CreateDatabase()
        Vrb.Open()
        ' Tabelle erstellen
        Bf.CommandText = "Create Table Buchung (BKey nvarchar (20) primary key, Datum ntext, Wer ntext, Was ntext, Beleg ntext, Konto ntext, Betrag ntext, EinAus ntext)"
        Bf.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Applies the same normalisation as tbDatum_Validate, but a valid date also refreshes the list
    ''' so it starts from the new date.
    ''' </summary>
    Private Sub tbAnzeigeab_Validate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbAnzeigeab.Leave ' Formatierung für Anzeigen
        If tbAnzeigeab.Text = "" Then tbAnzeigeab.Text = FormatDateTime(Now, DateFormat.ShortDate) ' Wenn leer, Aktuelles Datum einsetzen
        If InStr(tbAnzeigeab.Text, ".") = 0 And Len(tbAnzeigeab.Text) = 6 Then tbAnzeigeab.Text = Strings.Left(tbAnzeigeab.Text, 2) & "." & Mid(tbAnzeigeab.Text, 3, 2) & "." & Strings.Right(tbAnzeigeab.Text, 2) ' Zeichen einfügen
        tbAnzeigeab.BackColor = Color.White ' zurück auf Weiss
        Dim s_Date As DateTime
        If DateTime.TryParse(tbAnzeigeab.Text, s_Date) = False Then ' Wenn kein gültiges Datum     
            tbAnzeigeab.Text = ""
            tbAnzeigeab.BackColor = Color.Red                       '   zurückspringen
            tbAnzeigeab.Focus()                                     ' Und rot markieren
        Else                                                    ' Wenn Gültig
            tbAnzeigeab.Text = FormatDateTime(tbAnzeigeab.Text, DateFormat.ShortDate)   ' Formatieren
            Call Anzeige()      ' aktualisieren
        End If
    End Sub

    ''' <summary>
    ''' Loads the selected booking into the input fields and keeps its key in wKey, so the next save
    ''' replaces it. With no selection the fields are reset and wKey is cleared, so the next save
    ''' makes a new booking.
    ''' </summary>
    Private Sub lv_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv.SelectedIndexChanged

        If lv.SelectedItems.Count = 0 Then
            wKey = ""                                                           ' keine Buchung gewählt
            tbDatum.Text = FormatDateTime(Now, DateFormat.ShortDate)            ' Datum Feld
            tbWer.Text = ""
            tbWas.Text = ""
            tbBeleg.Text = ""
            tbKonto.Text = ""
            tbBetrag.Text = ""
        End If

        If lv.SelectedItems.Count > 0 Then
            Dim itm As ListViewItem
            itm = lv.SelectedItems(0)
            wKey = itm.SubItems(7).Text
            ' Carry-forward lines have an empty key cell and leave the fields unchanged.
            If wKey = "" Then Return
            Bf.Parameters.Clear()
            Bf.CommandText = "Select * from Buchung where BKey = @BKey"
            Bf.Parameters.AddWithValue("@BKey", wKey)
            rdr = Bf.ExecuteReader()        ' Suchen
            If rdr.Read() <> False Then                         ' Felder füllen
                tbDatum.Text = rdr.GetValue(1)
                tbWer.Text = rdr.GetValue(2)
                tbWas.Text = rdr.GetValue(3)
                tbBeleg.Text = rdr.GetValue(4)
                tbKonto.Text = rdr.GetValue(5)
                ' Val parses the stored text again, so 12.50 shows as 12.5.
                tbBetrag.Text = Val(rdr.GetValue(6))
                If rdr.GetValue(7) = "Ein" Then rbEin.Checked = True
                If rdr.GetValue(7) = "Aus" Then rbAus.Checked = True
            End If
            rdr.Close()

        End If
        KopierenToolStripMenuItem.Enabled = True
        LöschenToolStripMenuItem.Enabled = True
        QuittungToolStripMenuItem.Enabled = True
    End Sub

    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        Close()
    End Sub

    '   Buchungsdefinition löschen
    Private Sub LöschenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LöschenToolStripMenuItem.Click
        ' The row is looked up first, so an empty wKey or an already deleted row deletes nothing,
        ' but the fields are still cleared and the list refreshed.
        If MsgBox("Wollen Sie wirklich diese Buchung löschen?", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit Sub
        Bf.Parameters.Clear()
        Bf.CommandText = "Select * from Buchung where BKey = @BKey"
        Bf.Parameters.AddWithValue("@BKey", wKey)
        rdr = Bf.ExecuteReader()        ' Suchen
        If rdr.Read() <> False Then
            Bf.Parameters.Clear()
            Bf.CommandText = "Delete Buchung where BKey = @BKey"
            Bf.Parameters.AddWithValue("@BKey", wKey)
            Bf.ExecuteNonQuery()
        End If
        rdr.Close()
        ' felder löschen
        wKey = "" 'Nicht mehr lookup
        tbWer.Text = ""
        tbWas.Text = ""
        tbBeleg.Text = ""
        tbKonto.Text = ""
        tbBetrag.Text = ""
        wKey = ""
        Call Anzeige()
        MsgBox("Buchung gelöscht!")
    End Sub
    ' Buchung kopieren
    Private Sub KopierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        ' Forgetting the key while the fields stay filled means the next save inserts a copy under
        ' a new key instead of replacing the original.
        wKey = ""
    End Sub

    ' Auszug Drucken
    Private Sub RapportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RapportToolStripMenuItem.Click

        ' The report opens only when lizcheck accepted the licence.
        If Not wLicOK Then
            MsgBox("Auszug nur mit gültigem Lizenzcode erstellbar." + vbCrLf + vbCrLf + "Diesen erhalten Sie von info@vendor.example")
            Exit Sub
        End If
        Auszug.Show() ' Auszug.vb

    End Sub

    '   Einstellungen
    Private Sub EinstellungenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EinstellungenToolStripMenuItem.Click

        FEinstellungen.Show() ' Einstellungen.vb

    End Sub
    '   LizenzcheckProzedur
    Private Sub lizcheck()
        ' Three empty parts by default, so without Kasse.ini the name, addition and licence stay
        ' empty and the title shows only the separators.
        Dim lic As String = ";;"
        ' Kasse.ini holds name;addition;licence on one line, split on semicolons.
        If System.IO.File.Exists("Kasse.ini") = True Then
            lic = System.IO.File.ReadAllText("Kasse.ini")
            wName = lic.Split(";")(0) ' Name
            wZusatz = lic.Split(";")(1) ' Zusatz
            wLizenz = lic.Split(";")(2) ' Wert für Lizenzcode
        End If

        Me.Text = "Kassenbuch - " + wName + ", " + wZusatz
        Dim lzWert As String = ""
        Dim e As Integer = 1
        Dim f As Integer
        Dim x As String
        Dim wz As Integer
        ' Builds a five-character name code. Each of the first five name characters, padded with
        ' spaces, is shifted by 5, 2, 1, 4 and 3 code points in turn and then upper-cased, so a
        ' name starting with A makes the code begin with F.
        While e < 6
            If e = 1 Then f = 5
            If e = 2 Then f = 2
            If e = 3 Then f = 1
            If e = 4 Then f = 4
            If e = 5 Then f = 3

            x = ChrW(AscW(Mid(wName + Space(5), e, 1)) + f)   ' Zum aktuellen Zeichen den Wert aufaddieren
            lzWert += UCase(x)      ' Zu Großbuchstaben und anhängen
            e += 1
        End While

        Dim lzSum As Integer = 0
        ' Sums the character codes of every licence character except the last, then keeps only the
        ' last digit of that sum.
        For i As Integer = 1 To Len(wLizenz) - 1 ' Summe der Nummern bilden
            wz = Asc(Mid(wLizenz, i, 1))         ' nummer
            lzSum = lzSum + wz                    ' Summe 
        Next
        lzSum = lzSum Mod 10

        wLicOK = True
        ' The licence passes only if characters 3 to 7 equal the name code and the last character
        ' is code 79 plus that digit, one of O to X; a sum ending in 3 requires R.
        If Mid(wLizenz, 3, 5) <> lzWert Then wLicOK = False  'Namenscode
        If Strings.Right(wLizenz, 1) <> Chr(lzSum + 79) Then wLicOK = False


    End Sub

    ''' <summary>
    ''' Resets the input fields without touching wKey, so a booking loaded earlier is still replaced
    ''' on the next save.
    ''' </summary>
    Private Sub FelderLeerenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FelderLeerenToolStripMenuItem.Click
        tbWer.Text = ""
        tbWas.Text = ""
        tbDatum.Text = FormatDateTime(Now, DateFormat.ShortDate)            ' Datum Feld
        tbBeleg.Text = ""
        tbKonto.Text = ""
        tbBetrag.Text = ""
        tbWer.Focus()
    End Sub

    ''' <summary>
    ''' Prints a one-page receipt on the printer picked in the Drucker dialog. The content comes
    ''' from the input fields at print time, not from the database.
    ''' </summary>
    Private Sub QuittungToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuittungToolStripMenuItem.Click
        If Drucker.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        pd1.PrinterSettings.PrinterName = Drucker.PrinterSettings.PrinterName
        pd1.DocumentName = "Quittung"
        pd1.Print()
    End Sub

    Private Sub pd1_PrintPage(ByVal sender As Object, _
                              ByVal ev As System.Drawing.Printing.PrintPageEventArgs) Handles pd1.PrintPage
        Dim marginLeft As Single = 56
        Dim marginTop As Single = 56
        Dim marginRight As Single = 28
        Dim marginBottom As Single = 28

        Dim m As New Printing.Margins( _
          marginLeft, marginTop, marginRight, marginBottom)
        pd1.DefaultPageSettings.Margins = m

        Dim lines As String
        lines = Nothing

        Dim FontName As String = "Arial"

        Dim fnt As New Font(FontName, 10)
        Dim fnt2 As New Font(FontName, 12)
        Dim fontbold2 As New Font(FontName, 12, FontStyle.Bold)

        ev.Graphics.DrawString(wName, fontbold2, Brushes.Black, marginLeft, marginRight) ' Name
        ev.Graphics.DrawString(wZusatz, fontbold2, Brushes.Black, marginLeft, 50) ' Zusatz
        ev.Graphics.DrawString("Quittung", fnt2, Brushes.Black, marginLeft, 120)
        ev.Graphics.DrawString("für " + tbWas.Text, fnt, Brushes.Black, marginLeft, 150)
        ev.Graphics.DrawString("den Betrag von Fr. " + Format(Val(tbBetrag.Text), "#,##0.00"), fnt, Brushes.Black, marginLeft, 200)
        ' The wording follows the booking direction: received from Wer for income, paid to Wer for
        ' an expense.
        If rbEin.Checked = True Then ev.Graphics.DrawString("dankend erhalten von: " + tbWer.Text, fnt, Brushes.Black, marginLeft, 250)
        If rbAus.Checked = True Then ev.Graphics.DrawString("bezahlt an: " + tbWer.Text, fnt, Brushes.Black, marginLeft, 250)
        ev.Graphics.DrawString("Datum: " + tbDatum.Text, fnt, Brushes.Black, marginLeft, 300)
        ev.Graphics.DrawString("Unterschrift: ", fnt, Brushes.Black, marginLeft, 350)
        ' Draws the signature line to the right of the Unterschrift label, just below its text.
        ev.Graphics.DrawLine(Pens.Black, 140, 365, 400, 365)
        For Each g As IDisposable In New IDisposable() {fnt, fnt2, fontbold2}
            g.Dispose()
        Next
        ' lines stays Nothing, so the receipt always ends after this page.
        If Not (lines Is Nothing) Then ' if more lines print another page
            ev.HasMorePages = True
        Else
            ev.HasMorePages = False
        End If
    End Sub

    Private Sub StatistikToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatistikToolStripMenuItem.Click
        ' Applies the same licence gate as the report.
        If Not wLicOK Then
            MsgBox("Statistik nur mit gültigem Lizenzcode erstellbar." + vbCrLf + vbCrLf + "Diesen erhalten Sie von info@vendor.example")
            Exit Sub
        End If
        FStat.Show()
    End Sub

    ' neue Anzeige
    Private Sub Label7_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label7.DoubleClick, Label7.MouseClick
        ' Month and Year convert the text to a date. An empty field, left by an invalid date, counts
        ' as today, as on leaving it.
        If tbAnzeigeab.Text = "" Then tbAnzeigeab.Text = FormatDateTime(Now, DateFormat.ShortDate)
        Dim wM As Integer = Month(tbAnzeigeab.Text)
        Dim wY As Integer = Year(tbAnzeigeab.Text)
        ' A left click steps back one month and a right click forward one month, wrapping the
        ' year, so January with a left click becomes December of the previous year.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            wM -= 1
            If wM = 0 Then
                wM = 12
                wY -= 1
            End If
        End If

        If e.Button = Windows.Forms.MouseButtons.Right Then
            wM += 1
            If wM = 13 Then
                wM = 1
                wY += 1
            End If
        End If

        ' The list always starts on the first of the chosen month.
        tbAnzeigeab.Text = "01." + Format(wM, "00") + "." + Format(wY, "0000")
        Anzeige()
    End Sub


    ' neue Anzeige
    Private Sub Label7_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label7.DoubleClick
        ' Jumps back to the first of the current month.
        Dim wM As Integer = Month(Now)
        Dim wY As Integer = Year(Now)
        tbAnzeigeab.Text = "01." + Format(wM, "00") + "." + Format(wY, "0000")
        Anzeige()
    End Sub

    ''' <summary>
    ''' Removes all bookings up to and including a chosen day and replaces them with one
    ''' carry-forward income row holding their net balance, so the running balance of later rows
    ''' stays the same.
    ''' </summary>
    Private Sub AlteBuchungenLöschenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlteBuchungenLöschenToolStripMenuItem.Click
Tryagain:                                                ' scrollback 
        Dim LoeschungAb As String = InputBox("Bis zu (und mit) welchem Datum sollen die Buchungen gelöscht werden?", "alte Buchungen löschen") ' Eingabe
        ' Cancel or an empty answer returns an empty string and ends the operation.
        If LoeschungAb = "" Then Exit Sub               ' Chancel = Abbrechnen

        'Prüfen ob das eintrag ein dateum ist
        Dim s_Date As DateTime
        If InStr(LoeschungAb, ".") = 0 And Len(LoeschungAb) = 6 Then LoeschungAb = Strings.Left(LoeschungAb, 2) & "." & Mid(LoeschungAb, 3, 2) & "." & Strings.Right(LoeschungAb, 2) ' Zeichen einfügen
        ' An invalid date shows the input box again instead of aborting.
        If DateTime.TryParse(LoeschungAb, s_Date) = False Then ' Wenn kein gültiges Datum     
            GoTo Tryagain                                       '   scrollback
        Else                                                    ' Wenn Gültig
            LoeschungAb = FormatDateTime(LoeschungAb, DateFormat.ShortDate)   ' Formatieren
        End If

        ' Builds the cut-off as yyyyMMdd, which matches the first eight characters of every key.
        Dim LAb As String = Strings.Right(LoeschungAb, 4) + Mid(LoeschungAb, 4, 2) + Strings.Left(LoeschungAb, 2)

        If MsgBox("Wollen Sie wirklich alle Buchungen bis und mit " & LoeschungAb & " löschen?", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit Sub

        Bf.Parameters.Clear()
        Bf.CommandText = "Select * from Buchung order by BKey"            ' Sortierung nach Feld Datum
        rdr = Bf.ExecuteReader()
        Dim wSaldo As Decimal = 0
        Dim tKey As String
        While rdr.Read
            ' Comparing the date part of the key as text selects every booking on or before the
            ' cut-off, including earlier carry-forward rows, which are thus rolled into the new
            ' one.
            If Strings.Left(rdr.GetValue(0), 8) <= LAb Then
                Debug.Print(rdr.GetValue(0) & rdr.GetValue(6))
                ' Income adds and expenses subtract, as in Anzeige.
                If rdr.GetValue(7) = "Ein" Then wSaldo += rdr.GetValue(6) ' Einnahme
                If rdr.GetValue(7) = "Aus" Then wSaldo -= rdr.GetValue(6) ' Ausgabe
                tKey = rdr.GetValue(0)
                Bf.Parameters.Clear()
                Bf.CommandText = "Delete Buchung where BKey = @BKey"
                Bf.Parameters.AddWithValue("@BKey", tKey)
                Bf.ExecuteNonQuery()
            End If
        End While
        rdr.Close()

        ' Saldovortrag Record verbuchen
        Bf.Parameters.Clear()
        Bf.CommandText = "Insert into Buchung (BKey, Datum, Wer, Was, Beleg, Konto, Betrag, EinAus) values ("
        Bf.CommandText += "@BKey, "                                         'Key
        Bf.CommandText += "@Datum, "                                        'Datum
        Bf.CommandText += "'Saldovortrag', '"                               ' Wer
        Bf.CommandText += "', '"                                            ' Was
        Bf.CommandText += "', '"                                            ' Beleg
        Bf.CommandText += "', "                                             ' Konto
        Bf.CommandText += "@Betrag, '"                                      ' Betrag
        Bf.CommandText += "Ein')"                                           ' Ein
        ' Counter 00000 puts the carry-forward first among that day's keys. The deletion above
        ' freed it, and later bookings on that day get 00001 onwards.
        Bf.Parameters.AddWithValue("@BKey", LAb + "00000")
        Bf.Parameters.AddWithValue("@Datum", LoeschungAb)
        ' A net loss is stored as a negative amount on an Ein row, and Anzeige still adds it,
        ' which subtracts.
        Bf.Parameters.AddWithValue("@Betrag", CStr(wSaldo))

        Bf.ExecuteNonQuery()
        Call Anzeige()
    End Sub
End Class
