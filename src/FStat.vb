' Filters the rows of the Buchung table in the local SQL Server Compact file Kasse.sdf and outputs
' them either as a printed report over several pages or as a new Excel worksheet. Loading the form
' opens the shared connection, reads Kasse.ini for the title and the license check, and fills in
' the hint text. Label2 switches between range mode ("bis") and search mode ("bis "). The print
' handler and the Excel handler both run the same query and the same filter. Printing depends on
' wLetzterKey being reset before Print() and then carried from one PrintPage call to the next.
' Both outputs close the form when they finish, and closing the form closes the connection.
Imports System.Data.SqlServerCe

Public Class FStat
    Dim SQLDB As String = "Data Source=Kasse.sdf"
    ''' <summary>
    ''' One connection for the form's lifetime; Bf and rdr reuse it for every query the print and
    ''' Excel paths run.
    ''' </summary>
    Dim Vrb As New SqlCeConnection(SQLDB)
    Dim Bf As SqlCeCommand = Vrb.CreateCommand()
    Dim rdr As SqlCeDataReader
    ' Key of the last row printed on an earlier page of the same print job.
    Dim wLetzterKey As String = ""

    ''' <summary>
    ''' Set by lizcheck from the name and license read from Kasse.ini.
    ''' </summary>
    Dim wLicOK As Boolean = True
    ''' <summary>
    ''' Filled from the first three ";"-separated fields of Kasse.ini; stays empty when the file is
    ''' missing.
    ''' </summary>
    Public wName As String = ""
    Public wZusatz As String = ""
    Public wLizenz As String = ""

    Private Sub FStat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.AcceptButton = btDrucken
        Me.CancelButton = btAbbrechen
        If Vrb.State = ConnectionState.Closed Then
            Vrb.Open()
        End If

        ' Both directions start checked, so by default "Ein" and "Aus" rows both pass the w7 test.
        cbein.Checked = True
        cbaus.Checked = True
        tbHinweis.Text = "mit einem Klick auf ""bis"" können die bis-Felder ein- bzw. ausgeschaltet werden." + vbCrLf + vbCrLf

        tbHinweis.Text += "- ein: Sie können die Suche in einem" + vbCrLf + "  Bereich einschränken" + vbCrLf
        tbHinweis.Text += "- aus: Sie können nach Buchungen mit" + vbCrLf + "  diesem Begriff suchen"

        lizcheck()
    End Sub
    ''' <summary>
    ''' Splits Kasse.ini into name, addition and license, shows name and addition in the title, then
    ''' checks the license against the name. With no file, ";;" yields three empty strings; a file
    ''' with fewer than two semicolons makes the index (1) or (2) fail.
    ''' </summary>
    Private Sub lizcheck()
        Dim iWert As Integer
        Dim Zeile As String = ";;"
        If System.IO.File.Exists("Kasse.ini") = True Then
            Zeile = System.IO.File.ReadAllText("Kasse.ini")
            wName = Zeile.Split(";")(0)
            wZusatz = Zeile.Split(";")(1)
            wLizenz = Zeile.Split(";")(2)
        End If
        Me.Text = "Kassenbuch - " + wName + ", " + wZusatz
        Dim wcheckName As String = ""

        ' Builds a five-character check string from the first five characters of the name, padded
        ' with spaces, shifting each code by 5, 2, 1, 4 and 3 in turn and upper-casing it. For the
        ' name "Abc": A+5 is F, b+2 is d, c+1 is d, and the two spaces give the codes 36 and 35,
        ' so the result is "FD" + "D" + "$#".
        For n As Integer = 1 To 5
            If n = 1 Then
                iWert = 5
            End If
            If n = 2 Then
                iWert = 2
            End If
            If n = 3 Then
                iWert = 1
            End If
            If n = 4 Then
                iWert = 4
            End If
            If n = 5 Then
                iWert = 3
            End If

            Dim Buchst As String = ChrW(AscW(Mid(wName + Space(5), n, 1)) + iWert)
            wcheckName = wcheckName + UCase(Buchst)
        Next n
        Dim wCheckSum As Integer = 0
        Dim wL As Integer
        ' Sums the character codes of every license character except the last one. An empty
        ' license runs no loop, so the checksum is 0 and the last-character test below fails.
        For n As Integer = 1 To Len(wLizenz) - 1
            wL = Asc(Mid(wLizenz, n, 1))
            wCheckSum = wCheckSum + wL
        Next n
        wCheckSum = wCheckSum Mod 10
        wLicOK = True
        ' Characters 3 to 7 of the license must equal the check string, and the last character
        ' must equal the checksum mod 10 plus 79. Failing either test clears wLicOK.
        If Mid(wLizenz, 3, 5) <> wcheckName Then
            wLicOK = False
        End If
        If Microsoft.VisualBasic.Right(wLizenz, 1) <> Chr(wCheckSum + 79) Then
            wLicOK = False
        End If
    End Sub
    Private Sub btAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAbbrechen.Click
        Me.Close()
    End Sub
    Private Sub FStat_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' The connection opened on load is let go with the form.
        Vrb.Close()
    End Sub
    Private Sub btDrucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDrucken.Click
        If Drucker.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        pd1.PrinterSettings.PrinterName = Drucker.PrinterSettings.PrinterName
        pd1.DocumentName = "Statistik"
        ' Starts the job with no printed key; without this reset a second print from the same form
        ' would skip every row up to the previous job's last key.
        wLetzterKey = ""
        pd1.Print()
    End Sub
    Private Sub pd1_PrintPage(ByVal sender As System.Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs) Handles pd1.PrintPage
        ' Mono's libgdiplus draws printed text at positions in points, not in 1/100 inch, so the
        ' right-hand columns fell off the page. Scaled by 0.72 the text lands as on Windows, in
        ' smaller type; the rule under the header then sits higher and shorter. Mono hands the
        ' next page the same Graphics, so the scale is set anew rather than added.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then ev.Graphics.ResetTransform() : ev.Graphics.ScaleTransform(0.72F, 0.72F)
        If Vrb.State = ConnectionState.Closed Then
            Vrb.Open()
        End If
        ' Each page re-reads every row from the start, so the running balance and totals on a
        ' later page include the rows of earlier pages.
        Bf.CommandText = "Select * from Buchung order by BKey"
        rdr = Bf.ExecuteReader()
        Dim cMargins As Printing.Margins
        ' Turns a dd.mm.yyyy entry into yyyymmdd so it can be compared as text with the start of
        ' BKey. An empty box gives "", which every key is >= to.
        Dim wDatumV As String = Microsoft.VisualBasic.Right(tbvDatum.Text, 4) + Mid(tbvDatum.Text, 4, 2) + Microsoft.VisualBasic.Left(tbvDatum.Text, 2)
        Dim wDatumB As String = Microsoft.VisualBasic.Right(tbbDatum.Text, 4) + Mid(tbbDatum.Text, 4, 2) + Microsoft.VisualBasic.Left(tbbDatum.Text, 2)
        Dim wSaldo As Decimal = 0
        Dim wSEin As Decimal = 0
        Dim wSAus As Decimal = 0
        Dim tMargin As Single
        Dim lMargin As Single
        Dim rMargin As Single
        Dim bMargin As Single
        ' The Margins values are in hundredths of an inch, so 56 is 0.56 inch at the sides and 28
        ' is 0.28 inch at the top and bottom.
        lMargin = 56
        rMargin = 56
        tMargin = 28
        bMargin = 28

        cMargins = New Printing.Margins(lMargin, rMargin, tMargin, bMargin)
        pd1.DefaultPageSettings.Margins = cMargins
        ' -------- Ende Seiteneinstellungen


        Dim YCount As Single = 0 'Absolute Y Position der aktuellen Zeile
        Dim wNaechsterKey As String = Nothing
        Dim i As Integer = 0
        Dim p As New Pen(Color.Black, 1.0F)
        Dim txtWidth As Integer = 0
        Dim cTextFont As String = "Arial"

        Dim fontText As Font = New Font(cTextFont, 10)
        Dim midFont As Font = New Font(cTextFont, 12)
        Dim midFontFett As Font = New Font(cTextFont, 12, FontStyle.Bold)

        ' -------- Ende Seiteneinstellungen

        ev.Graphics.DrawString(Form1.wName, midFontFett, Brushes.Black, lMargin, tMargin)
        ev.Graphics.DrawString("Statistik", midFont, Brushes.Black, 300, tMargin)

        ev.Graphics.DrawString("Datum: " + FormatDateTime(Now, DateFormat.ShortDate), fontText, Brushes.Black, 650, tMargin)
        ev.Graphics.DrawString(Form1.wZusatz, midFontFett, Brushes.Black, lMargin, tMargin + 20)

        ' Right edges of the right-aligned columns (Beleg, Ein, Aus, Saldo) and left edges of Text
        ' and Konto. Right-aligned text is drawn at the edge minus its measured width.
        Dim textX As Integer = 130
        Dim belegX As Integer = 490
        Dim kontoX As Integer = 500
        Dim einX As Integer = 635
        Dim ausX As Integer = 710
        Dim saldoX As Integer = 785

        ev.Graphics.DrawString("Datum", fontText, Brushes.Black, lMargin, tMargin + 50)
        ev.Graphics.DrawString("Text", fontText, Brushes.Black, textX, tMargin + 50)

        Dim swidth As SizeF = ev.Graphics.MeasureString("Beleg", fontText)
        txtWidth = swidth.Width
        ev.Graphics.DrawString("Beleg", fontText, Brushes.Black, (belegX - txtWidth), tMargin + 50)

        ev.Graphics.DrawString("Konto", fontText, Brushes.Black, kontoX, tMargin + 50)
        swidth = ev.Graphics.MeasureString("Ein", fontText)
        txtWidth = swidth.Width
        ev.Graphics.DrawString("Ein", fontText, Brushes.Black, (einX - txtWidth), tMargin + 50)
        swidth = ev.Graphics.MeasureString("Aus", fontText)
        txtWidth = swidth.Width
        ev.Graphics.DrawString("Aus", fontText, Brushes.Black, (ausX - txtWidth), tMargin + 50)
        swidth = ev.Graphics.MeasureString("Saldo", fontText)
        txtWidth = swidth.Width
        ev.Graphics.DrawString("Saldo", fontText, Brushes.Black, (saldoX - txtWidth), tMargin + 50)
        '----------Ende Überschrift

        ev.Graphics.DrawLine(p, lMargin, YCount + 98, 800, YCount + 98)

        ' Rows start at i = 4 because i is raised before each row. With a line height of 16, the
        ' first row sits at 28 + 4 × 18 = 100, just under the rule at 98.
        i = 3
        Do While rdr.Read
            ' One flag per test: date, first text, second text, Beleg, Konto, amount and
            ' direction. A row is printed only when all seven are True.
            Dim w1 As Boolean = False
            Dim w2 As Boolean = False
            Dim w3 As Boolean = False
            Dim w4 As Boolean = False
            Dim w5 As Boolean = False
            Dim w6 As Boolean = False
            Dim w7 As Boolean = False
            ' Range mode. A field passes if its bis box is empty and the value is >= the von box,
            ' or if the value lies between von and bis. These are text comparisons, except for the
            ' amount.
            If Label2.Text = "bis" Then
                ' An empty bis date becomes the highest yyyymmdd string, so only the von date
                ' limits the range.
                If wDatumB = "" Then
                    wDatumB = "99999999"
                End If
                If tbbWer.Text = "" And rdr.GetValue(2) >= tbvWer.Text Then
                    w2 = True
                End If
                If tbbWas.Text = "" And rdr.GetValue(3) >= tbvWas.Text Then
                    w3 = True
                End If
                If tbbBeleg.Text = "" And rdr.GetValue(4) >= tbvBeleg.Text Then
                    w4 = True
                End If
                If tbbKonto.Text = "" And rdr.GetValue(5) >= tbvKonto.Text Then
                    w5 = True
                End If
                ' Val only reads "." as a decimal point, so "12,50" is turned into "12.50" and
                ' gives 12.5. An empty von amount lets every amount through when bis is empty too.
                If tbbBetrag.Text = "" And (Val(rdr.GetValue(6)) >= Val(Replace(tbvBetrag.Text, ",", ".")) Or tbvBetrag.Text = "") Then
                    w6 = True
                End If
                ' The key is compared whole against the von date, but only its first eight
                ' characters against the bis date. This way rows with a longer key on the bis day
                ' are still included.
                If rdr.GetValue(0) >= wDatumV And Microsoft.VisualBasic.Left(rdr.GetValue(0), 8) <= wDatumB Then
                    w1 = True
                End If
                If rdr.GetValue(2) >= tbvWer.Text And rdr.GetValue(2) <= tbbWer.Text Then
                    w2 = True
                End If
                If rdr.GetValue(3) >= tbvWas.Text And rdr.GetValue(3) <= tbbWas.Text Then
                    w3 = True
                End If
                If rdr.GetValue(4) >= tbvBeleg.Text And rdr.GetValue(4) <= tbbBeleg.Text Then
                    w4 = True
                End If
                If rdr.GetValue(5) >= tbvKonto.Text And rdr.GetValue(5) <= tbbKonto.Text Then
                    w5 = True
                End If
                If Val(rdr.GetValue(6)) >= Val(Replace(tbvBetrag.Text, ",", ".")) And Val(rdr.GetValue(6)) <= Val(Replace(tbbBetrag.Text, ",", ".")) Then
                    w6 = True
                End If
            End If
            ' Search mode: the label text has a trailing space. The date and amount must match
            ' exactly, Beleg must match as a number, and the two texts and Konto must contain the
            ' entered term. An empty box matches every row.
            If Label2.Text = "bis " Then
                If Microsoft.VisualBasic.Left(rdr.GetValue(0), 8) = wDatumV Or wDatumV = "" Then
                    w1 = True
                End If
                If InStr(rdr.GetValue(2), tbvWer.Text) > 0 Or tbvWer.Text = "" Then
                    w2 = True
                End If
                If InStr(rdr.GetValue(3), tbvWas.Text) > 0 Or tbvWas.Text = "" Then
                    w3 = True
                End If
                If Val(rdr.GetValue(4)) = Val(tbvBeleg.Text) Or tbvBeleg.Text = "" Then
                    w4 = True
                End If
                If InStr(rdr.GetValue(5), tbvKonto.Text) > 0 Or tbvKonto.Text = "" Then
                    w5 = True
                End If
                If Val(rdr.GetValue(6)) = Val(Replace(tbvBetrag.Text, ",", ".")) Or tbvBetrag.Text = "" Then
                    w6 = True
                End If
            End If

            ' Rows whose direction is neither "Ein" nor "Aus", or whose checkbox is cleared, never
            ' pass.
            If rdr.GetValue(7) = "Ein" And cbein.Checked = True Then
                w7 = True
            End If
            If rdr.GetValue(7) = "Aus" And cbaus.Checked = True Then
                w7 = True
            End If
            If w1 = True And w2 = True And w3 = True And w4 = True And w5 = True And w6 = True And w7 = True Then
                If rdr.GetValue(7) = "Ein" Then
                    ' Balance and totals grow for every matching row in key order, before it is
                    ' decided whether the row is drawn on this page.
                    wSaldo = wSaldo + rdr.GetValue(6)
                    wSEin = wSEin + rdr.GetValue(6)
                End If
                If rdr.GetValue(7) = "Aus" Then
                    wSaldo = wSaldo - rdr.GetValue(6)
                    wSAus = wSAus + rdr.GetValue(6)
                End If
                ' Rows printed on an earlier page count for the balance and the totals only.
                If rdr.GetValue(0) <= wLetzterKey Then Continue Do
                i += 1
                ' Each line takes the font height plus 2 units.
                YCount = tMargin + i * (fontText.GetHeight(ev.Graphics) + 2)
                ' A row that leaves no room for the totals line above the bottom margin starts the
                ' next page.
                If YCount + 2 * (fontText.GetHeight(ev.Graphics) + 2) > ev.MarginBounds.Bottom Then
                    ' The row that did not fit is left for the next page; wLetzterKey still holds
                    ' the last row drawn here.
                    wNaechsterKey = rdr.GetValue(0)
                    Exit Do
                End If
                wLetzterKey = rdr.GetValue(0)
                ev.Graphics.DrawString(rdr.GetValue(1), fontText, Brushes.Black, lMargin, YCount)
                ev.Graphics.DrawString(rdr.GetValue(2) & " " & rdr.GetValue(3), fontText, Brushes.Black, textX, YCount)

                swidth = ev.Graphics.MeasureString(rdr.GetValue(4), fontText)
                txtWidth = swidth.Width
                ev.Graphics.DrawString(rdr.GetValue(4), fontText, Brushes.Black, (belegX - txtWidth), YCount)

                ev.Graphics.DrawString(rdr.GetValue(5), fontText, Brushes.Black, kontoX, YCount)
                ' The amount goes under Ein or Aus, depending on direction. The balance after this
                ' row always goes under Saldo.
                swidth = ev.Graphics.MeasureString(Format(Val(rdr.GetValue(6)), "#,##0.00"), fontText)
                txtWidth = swidth.Width
                If rdr.GetValue(7) = "Ein" Then
                    ev.Graphics.DrawString(Format(Val(rdr.GetValue(6)), "#,##0.00"), fontText, Brushes.Black, (einX - txtWidth), YCount)
                End If
                If rdr.GetValue(7) = "Aus" Then
                    ev.Graphics.DrawString(Format(Val(rdr.GetValue(6)), "#,##0.00"), fontText, Brushes.Black, (ausX - txtWidth), YCount)
                End If

                swidth = ev.Graphics.MeasureString(Format(wSaldo, "#,##0.00"), fontText)

                txtWidth = swidth.Width
                ev.Graphics.DrawString(Format(wSaldo, "#,##0.00"), fontText, Brushes.Black, (saldoX - txtWidth), YCount)
            End If
        Loop
        rdr.Close()
        ' The totals line follows the last row, under the Ein and Aus columns, on the last page.
        If wNaechsterKey Is Nothing Then
            i += 1
            YCount = tMargin + i * (fontText.GetHeight(ev.Graphics) + 2)
            swidth = ev.Graphics.MeasureString(Format(wSEin, "#,##0.00"), fontText)
            txtWidth = swidth.Width
            ev.Graphics.DrawString(Format(wSEin, "#,##0.00"), fontText, Brushes.Black, (einX - txtWidth), YCount)

            swidth = ev.Graphics.MeasureString(Format(wSAus, "#,##0.00"), fontText)
            txtWidth = swidth.Width
            ev.Graphics.DrawString(Format(wSAus, "#,##0.00"), fontText, Brushes.Black, (ausX - txtWidth), YCount)
        End If
        ' Fonts and pen are created again on each page, so they are disposed on each page.
        For Each g As IDisposable In New IDisposable() {fontText, midFont, midFontFett, p}
            g.Dispose()
        Next

        ' wNaechsterKey holds the key of the first row that did not fit, so another page follows.
        If Not wNaechsterKey Is Nothing Then
            ev.HasMorePages = True
        Else
            ev.HasMorePages = False
        End If
        ' The form closes once the last page has been handed to the printer.
        If Not ev.HasMorePages Then Me.Close()
    End Sub

    ''' <summary>
    ''' Toggles between range and search mode by adding or removing a trailing space on the label.
    ''' The filters test these exact two strings, so any other label text would let no row pass the
    ''' first six tests.
    ''' </summary>
    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click
        If Label2.Text = "bis" Then
            tbbBeleg.Enabled = False
            tbbBetrag.Enabled = False
            tbbDatum.Enabled = False
            tbbKonto.Enabled = False
            tbbWas.Enabled = False
            tbbWer.Enabled = False
            Label2.Text = "bis "
            Exit Sub
        End If
        If Label2.Text = "bis " Then
            tbbBeleg.Enabled = True
            tbbBetrag.Enabled = True
            tbbDatum.Enabled = True
            tbbKonto.Enabled = True
            tbbWas.Enabled = True
            tbbWer.Enabled = True
            Label2.Text = "bis"
            Exit Sub
        End If
    End Sub

    Private Sub btExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcel.Click
        ' Same date conversion and the same seven-flag filter as the print path, but every
        ' matching row goes to the sheet with no paging.
        Dim wDatumV As String = Microsoft.VisualBasic.Right(tbvDatum.Text, 4) + Mid(tbvDatum.Text, 4, 2) + Microsoft.VisualBasic.Left(tbvDatum.Text, 2)
        Dim wDatumB As String = Microsoft.VisualBasic.Right(tbbDatum.Text, 4) + Mid(tbbDatum.Text, 4, 2) + Microsoft.VisualBasic.Left(tbbDatum.Text, 2)
        Dim wSaldo As Decimal = 0
        Dim wEin As Decimal = 0
        Dim wAus As Decimal = 0
        Dim wSEin As Decimal = 0
        Dim wSAus As Decimal = 0

        If Vrb.State = ConnectionState.Closed Then
            Vrb.Open()
        End If
        Bf.CommandText = "Select * from Buchung order by BKey"
        rdr = Bf.ExecuteReader()
        Dim objExcel As Object
        Dim objWB As Object
        Dim objBlatt As Object
        ' From here on, any failing statement, including Excel calls, is skipped and the method
        ' carries on.
        On Error Resume Next
        ' Reuses a running Excel instance if one is found; otherwise it starts one and makes it
        ' visible.
        objExcel = GetObject(, "Excel.Application")
        If objExcel Is Nothing Then
            objExcel = CreateObject("Excel.Application")
            objExcel.Visible = True
        End If
        'Hier wird eine neue Arbeitsmappe eingefügt
        objWB = objExcel.Workbooks.Add
        'und die aktuelle Arbeitsblatt des Workbook-Objekts
        objBlatt = objWB.ActiveSheet

        objBlatt.Range("A1") = Form1.wName
        objBlatt.Range("A2") = Form1.wZusatz
        objBlatt.Range("C1") = "Statistik"
        objBlatt.Range("G1") = "Datum:"
        objBlatt.Range("H1") = FormatDateTime(Now, DateFormat.ShortDate)
        objBlatt.Range("A4") = "Datum"
        objBlatt.Range("B4") = "Wer"
        objBlatt.Range("C4") = "Was"
        objBlatt.Range("D4") = "Beleg"
        objBlatt.Range("E4") = "Konto"
        objBlatt.Range("F4") = "Ein"
        objBlatt.Range("G4") = "Aus"
        objBlatt.Range("H4") = "Saldo"
        objBlatt.Range("A4:H4").Font.Bold = True
        ' Data starts on row 5, below the bold header row 4.
        Dim iRow As Integer = 5
        Dim w1 As Boolean
        Dim w2 As Boolean
        Dim w3 As Boolean
        Dim w4 As Boolean
        Dim w5 As Boolean
        Dim w6 As Boolean
        Dim w7 As Boolean
        Do While rdr.Read
            w1 = False
            w2 = False
            w3 = False
            w4 = False
            w5 = False
            w6 = False
            w7 = False
            If Label2.Text = "bis" Then
                If wDatumB = "" Then
                    wDatumB = "99999999"
                End If
                If tbbWer.Text = "" And rdr.GetValue(2) >= tbvWer.Text Then
                    w2 = True
                End If
                If tbbWas.Text = "" And rdr.GetValue(3) >= tbvWas.Text Then
                    w3 = True
                End If
                If tbbBeleg.Text = "" And rdr.GetValue(4) >= tbvBeleg.Text Then
                    w4 = True
                End If
                If tbbKonto.Text = "" And rdr.GetValue(5) >= tbvKonto.Text Then
                    w5 = True
                End If
                If tbbBetrag.Text = "" And (Val(rdr.GetValue(6)) >= Val(Replace(tbvBetrag.Text, ",", ".")) Or tbvBetrag.Text = "") Then
                    w6 = True
                End If
                If rdr.GetValue(0) >= wDatumV And Microsoft.VisualBasic.Left(rdr.GetValue(0), 8) <= wDatumB Then
                    w1 = True
                End If
                If rdr.GetValue(2) >= tbvWer.Text And rdr.GetValue(2) <= tbbWer.Text Then
                    w2 = True
                End If
                If rdr.GetValue(3) >= tbvWas.Text And rdr.GetValue(3) <= tbbWas.Text Then
                    w3 = True
                End If
                If rdr.GetValue(4) >= tbvBeleg.Text And rdr.GetValue(4) <= tbbBeleg.Text Then
                    w4 = True
                End If
                If rdr.GetValue(5) >= tbvKonto.Text And rdr.GetValue(5) <= tbbKonto.Text Then
                    w5 = True
                End If
                If Val(rdr.GetValue(6)) >= Val(Replace(tbvBetrag.Text, ",", ".")) And Val(rdr.GetValue(6)) <= Val(Replace(tbbBetrag.Text, ",", ".")) Then
                    w6 = True
                End If
            End If
            If Label2.Text = "bis " Then
                If Microsoft.VisualBasic.Left(rdr.GetValue(0), 8) = wDatumV Or wDatumV = "" Then
                    w1 = True
                End If
                If InStr(rdr.GetValue(2), tbvWer.Text) > 0 Or tbvWer.Text = "" Then
                    w2 = True
                End If
                If InStr(rdr.GetValue(3), tbvWas.Text) > 0 Or tbvWas.Text = "" Then
                    w3 = True
                End If
                If Val(rdr.GetValue(4)) = Val(tbvBeleg.Text) Or tbvBeleg.Text = "" Then
                    w4 = True
                End If
                If InStr(rdr.GetValue(5), tbvKonto.Text) > 0 Or tbvKonto.Text = "" Then
                    w5 = True
                End If
                If Val(rdr.GetValue(6)) = Val(Replace(tbvBetrag.Text, ",", ".")) Or tbvBetrag.Text = "" Then
                    w6 = True
                End If
            End If

            If rdr.GetValue(7) = "Ein" And cbein.Checked = True Then
                w7 = True
            End If
            If rdr.GetValue(7) = "Aus" And cbaus.Checked = True Then
                w7 = True
            End If
            If w1 = True And w2 = True And w3 = True And w4 = True And w5 = True And w6 = True And w7 = True Then
                ' wEin and wAus hold only the current row's amount, and each is written only to
                ' its own column, so the other column stays empty for SUM.
                If rdr.GetValue(7) = "Ein" Then
                    wSaldo = wSaldo + rdr.GetValue(6)
                    wEin = rdr.GetValue(6)
                    wSEin = wSEin + rdr.GetValue(6)
                    wAus = 0
                End If
                If rdr.GetValue(7) = "Aus" Then
                    wSaldo = wSaldo - rdr.GetValue(6)
                    wSAus = wSAus + rdr.GetValue(6)
                    wEin = 0
                    wAus = rdr.GetValue(6)
                End If

                objBlatt.Range("A" & iRow) = rdr.GetValue(1)
                objBlatt.Range("B" & iRow) = rdr.GetValue(2)
                objBlatt.Range("C" & iRow) = rdr.GetValue(3)
                objBlatt.Range("D" & iRow) = rdr.GetValue(4)
                objBlatt.Range("E" & iRow) = rdr.GetValue(5)

                If rdr.GetValue(7) = "Ein" Then
                    objBlatt.Range("F" & iRow) = wEin
                End If
                If rdr.GetValue(7) = "Aus" Then
                    objBlatt.Range("G" & iRow) = wAus
                End If
                objBlatt.Range("H" & iRow) = wSaldo

                iRow = iRow + 1
            End If
        Loop
        rdr.Close()
        ' A blank row is left before the totals, and the SUM ranges end on it. With three data
        ' rows (5 to 7), iRow becomes 9 and the formula reads =SUM(F5:F8).
        iRow = iRow + 1
        objBlatt.Range("C" & iRow) = "Total"
        objBlatt.Range("F" & iRow).Formula = "=SUM(F5:F" & iRow - 1 & ")"
        objBlatt.Range("G" & iRow).Formula = "=SUM(G5:G" & iRow - 1 & ")"
        objBlatt.Range("C" & iRow & ":G" & iRow).Font.Bold = True

        objBlatt.Range("B:H").EntireColumn.Autofit
        ' Amount and balance columns get two decimals and thousands separators, like the printed
        ' report.
        objBlatt.Range("F:H").NumberFormat = "#,##0.00"
        objBlatt.Range("D:H").HorizontalAlignment = -4152

        objBlatt = Nothing

        ' The workbook stays open in Excel; only the form closes, which also closes the
        ' connection.
        Me.Close()
    End Sub


End Class
