Imports System.Data.SqlServerCe

Public Class Auszug
    Dim SQLDB As String = "Data Source=Kasse.sdf"
    Dim Vrb As New SqlCeConnection(SQLDB)
    Dim Bf As SqlCeCommand = Vrb.CreateCommand
    Dim rdr As SqlCeDataReader
    ' Key of the last row printed on an earlier page of the same print job.
    Dim wLetzterKey As String = ""


    Private Sub Auszug_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.AcceptButton = Me.btDrucken
        Me.CancelButton = Me.btAbbruch
        ' Setting Checked raises CheckedChanged, which fills both date boxes with the previous
        ' month.
        rbVM.Checked = True


    End Sub

    Private Sub btAbbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAbbruch.Click
        Me.Close()

    End Sub

    Private Sub tbVom_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbVom.Leave

        Dim OutputDate As Date
        ' Six digits without dots, such as DDMMYY, get dots inserted before parsing.
        If InStr(tbVom.Text, ".") = 0 And Len(tbVom.Text) = 6 Then
            tbVom.Text = Microsoft.VisualBasic.Left(tbVom.Text, 2) & "." & Mid(tbVom.Text, 3, 2) & "." & Microsoft.VisualBasic.Right(tbVom.Text, 2)
        End If

        tbVom.BackColor = Color.White
        ' Unparseable input is cleared and marked red, and focus goes back to the box.
        If Not (Date.TryParse(tbVom.Text, OutputDate)) Then

            tbVom.Text = ""
            tbVom.BackColor = Color.Red
            tbVom.Focus()
        Else
            ' The text is reformatted as a short date so the slicing in pd1_PrintPage sees one
            ' layout.
            tbVom.Text = FormatDateTime(tbVom.Text, vbShortDate)


        End If

    End Sub

    Private Sub tbBis_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbBis.Leave
        Dim OutputDate As Date
        If InStr(tbBis.Text, ".") = 0 And Len(tbBis.Text) = 6 Then
            tbBis.Text = Microsoft.VisualBasic.Left(tbBis.Text, 2) & "." & Mid(tbBis.Text, 3, 2) & "." & Microsoft.VisualBasic.Right(tbBis.Text, 2)
        End If

        tbBis.BackColor = Color.White
        If Not (Date.TryParse(tbBis.Text, OutputDate)) Then
            tbBis.Text = ""
            tbBis.BackColor = Color.Red
            tbBis.Focus()
        Else
            tbBis.Text = FormatDateTime(tbBis.Text, vbShortDate)


        End If

    End Sub

    Private Sub btDrucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDrucken.Click
        ' Enter reaches this button without leaving a date box, so both are formatted here too.
        tbVom_Leave(tbVom, e)
        tbBis_Leave(tbBis, e)

        ' Cancel prints nothing. Otherwise the chosen printer is copied to pd1.
        If Drucker.ShowDialog = Windows.Forms.DialogResult.Cancel Then
        Else
            pd1.PrinterSettings.PrinterName = Drucker.PrinterSettings.PrinterName

            pd1.DocumentName = "Kassenrapport"
            wLetzterKey = ""

            pd1.Print()


        End If


    End Sub

    Private Sub pd1_PrintPage(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs) Handles pd1.PrintPage
        ' Mono's libgdiplus draws printed text at positions in points, not in 1/100 inch, so the
        ' right-hand columns fell off the page. Scaled by 0.72 the text lands as on Windows, in
        ' smaller type; the rule under the header then sits higher and shorter. Mono hands the
        ' next page the same Graphics, so the scale is set anew rather than added.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then ev.Graphics.ResetTransform() : ev.Graphics.ScaleTransform(0.72F, 0.72F)
        Dim fHeadBold As Font
        Dim fText As Font
        Dim fHead As Font
        Dim rightMargin As Single
        Dim leftMargin As Single
        Dim topMargin As Single
        Dim bottomMargin As Single
        Dim textLine As Integer
        Dim TextPos As Integer
        Dim BelegPos As Integer
        Dim Bpen As Pen
        Dim TopLine As Single
        Dim margins As Printing.Margins
        Dim DateFrom As String
        Dim DateUntil As String
        Dim SaldoValue As Decimal
        Dim SumEin As Decimal
        Dim SumAus As Decimal
        Dim i As Integer
        Dim wNaechsterKey As String
        Dim wWidth As Integer
        Dim wSize As SizeF

        ' The connection and command are form fields reused on each print, so the connection is
        ' opened only when closed.
        If Vrb.State = ConnectionState.Closed Then Vrb.Open()
        Bf.CommandText = "Select * from Buchung order by BKey"
        rdr = Bf.ExecuteReader()

        i = 0

        ' The date text is assumed to be laid out as DD.MM.YYYY, and it becomes the text key
        ' YYYYMMDD. Bookings are compared to this key as strings, so the order only holds for
        ' fixed-width, year-first keys.
        DateFrom = Microsoft.VisualBasic.Right(tbVom.Text, 4) & Mid(tbVom.Text, 4, 2) & Microsoft.VisualBasic.Left(tbVom.Text, 2)
        DateUntil = Microsoft.VisualBasic.Right(tbBis.Text, 4) & Mid(tbBis.Text, 4, 2) & Microsoft.VisualBasic.Left(tbBis.Text, 2)

        SaldoValue = 0
        SumEin = 0
        SumAus = 0

        leftMargin = 56
        rightMargin = 56
        topMargin = 28
        bottomMargin = 28
        margins = New Printing.Margins(leftMargin, rightMargin, topMargin, bottomMargin)
        pd1.DefaultPageSettings.Margins = margins
        TopLine = 0
        textLine = 0
        wNaechsterKey = Nothing


        Bpen = New Pen(Color.Black, 1)
        wWidth = 0


        Dim FONTFACE As String = "Arial"

        fText = New Font(FONTFACE, 10)
        fHead = New Font(FONTFACE, 12)
        fHeadBold = New Font(FONTFACE, 12, FontStyle.Bold)


        Dim marginBounds As Rectangle
        marginBounds = ev.MarginBounds

        ' Draw Headline
        ev.Graphics.DrawString(Form1.wName, fHeadBold, Brushes.Black, leftMargin, topMargin)
        ev.Graphics.DrawString("Kassenrapport", fHead, Brushes.Black, 300, topMargin)
        ev.Graphics.DrawString("Datum: " & FormatDateTime(Now(), DateFormat.ShortDate), fText, Brushes.Black, 650, topMargin)
        ev.Graphics.DrawString(Form1.wZusatz, fHeadBold, Brushes.Black, leftMargin, topMargin + 20)

        'Positions of columns
        TextPos = 130
        ' Beleg, Ein, Aus and Saldo are right-aligned by subtracting the measured text width from
        ' these x positions. Konto starts at KontoPos.
        BelegPos = 490
        Dim KontoPos As Integer = 500
        Dim EinPos As Integer = 635
        Dim AusPos As Integer = 710
        Dim SaldoPos As Integer = 785


        ev.Graphics.DrawString("Datum", fText, Brushes.Black, leftMargin, topMargin + 50)

        ev.Graphics.DrawString("Text", fText, Brushes.Black, TextPos, topMargin + 50)

        wSize = ev.Graphics.MeasureString("Beleg", fText)
        wWidth = wSize.Width
        ev.Graphics.DrawString("Beleg", fText, Brushes.Black, BelegPos - wWidth, topMargin + 50)

        ev.Graphics.DrawString("Konto", fText, Brushes.Black, KontoPos, topMargin + 50)

        wSize = ev.Graphics.MeasureString("Ein", fText)
        wWidth = wSize.Width
        ev.Graphics.DrawString("Ein", fText, Brushes.Black, EinPos - wWidth, topMargin + 50)

        wSize = ev.Graphics.MeasureString("Aus", fText)
        wWidth = wSize.Width
        ev.Graphics.DrawString("Aus", fText, Brushes.Black, AusPos - wWidth, topMargin + 50)

        wSize = ev.Graphics.MeasureString("Saldo", fText)
        wWidth = wSize.Width
        ev.Graphics.DrawString("Saldo", fText, Brushes.Black, SaldoPos - wWidth, topMargin + 50)

        ev.Graphics.DrawLine(Bpen, leftMargin, TopLine + 98, 800, TopLine + 98)

        textLine = 3

        While rdr.Read
            ' i tracks progress. 0 means no booking has reached DateFrom yet, 1 means the first
            ' one has, and 2 means the carry-forward line has been printed.
            If rdr.GetValue(0) >= DateFrom And i = 0 Then
                i = 1
            End If
            ' This block runs once, on the first page, before the first in-range amount is added, so
            ' SaldoValue holds the sum of all earlier bookings.
            If i = 1 And wLetzterKey = "" Then


                textLine = textLine + 1
                ' Each row sits one font height plus 2 below the previous one. textLine starts at
                ' 3 so the rows begin under the header rule.
                TopLine = topMargin + textLine * (fText.GetHeight(ev.Graphics) + 2)

                ev.Graphics.DrawString("Saldovortrag", fText, Brushes.Black, TextPos, TopLine)

                wSize = ev.Graphics.MeasureString(Format(SaldoValue, "#,##0.00"), fText)
                wWidth = wSize.Width
                ev.Graphics.DrawString(Format(SaldoValue, "#,##0.00"), fText, Brushes.Black, SaldoPos - wWidth, TopLine)
                i = 2

                textLine = textLine + 1
                TopLine = topMargin + textLine * (fText.GetHeight(ev.Graphics) + 2)
            End If


            ' The balance is updated for every row, including rows before DateFrom and after
            ' DateUntil. Rows whose column 7 is neither "Ein" nor "Aus" leave it unchanged but are
            ' still printed.
            If rdr.GetValue(7) = "Ein" Then
                SumEin = Val(rdr.GetValue(6))
                SaldoValue = SaldoValue + Val(rdr.GetValue(6))
                SumAus = 0
            End If
            If rdr.GetValue(7) = "Aus" Then
                SaldoValue = SaldoValue - Val(rdr.GetValue(6))
                SumEin = 0
                SumAus = Val(rdr.GetValue(6))
            End If

            ' Only the first eight characters, the YYYYMMDD part, are compared, so both ends of
            ' the range are inclusive. Rows printed on an earlier page are skipped.
            If Microsoft.VisualBasic.Left(rdr.GetValue(0), 8) >= DateFrom Then
                If Microsoft.VisualBasic.Left(rdr.GetValue(0), 8) <= DateUntil And rdr.GetValue(0) > wLetzterKey Then

                    textLine = textLine + 1
                    TopLine = topMargin + textLine * (fText.GetHeight(ev.Graphics) + 2)
                    ' A row that does not fit above the bottom margin starts the next page.
                    If TopLine + fText.GetHeight(ev.Graphics) > marginBounds.Bottom Then
                        wNaechsterKey = rdr.GetValue(0)
                        Exit While
                    End If
                    wLetzterKey = rdr.GetValue(0)


                    ev.Graphics.DrawString(rdr.GetValue(1), fText, Brushes.Black, leftMargin, TopLine)


                    ev.Graphics.DrawString(rdr.GetValue(2) & " " & rdr.GetValue(3), fText, Brushes.Black, TextPos, TopLine)
                    wSize = ev.Graphics.MeasureString(rdr.GetValue(4), fText)
                    wWidth = wSize.Width

                    ev.Graphics.DrawString(rdr.GetValue(4), fText, Brushes.Black, BelegPos - wWidth, TopLine)
                    ev.Graphics.DrawString(rdr.GetValue(5), fText, Brushes.Black, KontoPos, TopLine)

                    wSize = ev.Graphics.MeasureString(Format(Val(rdr.GetValue(6)), "#,##0.00"), fText)
                    wWidth = wSize.Width


                    If rdr.GetValue(7) = "Ein" Then
                        ev.Graphics.DrawString(Format(Val(rdr.GetValue(6)), "#,##0.00"), fText, Brushes.Black, EinPos - wWidth, TopLine)
                    End If
                    If rdr.GetValue(7) = "Aus" Then
                        ev.Graphics.DrawString(Format(Val(rdr.GetValue(6)), "#,##0.00"), fText, Brushes.Black, AusPos - wWidth, TopLine)
                    End If

                    wSize = ev.Graphics.MeasureString(Format(SaldoValue, "#,##0.00"), fText)
                    wWidth = wSize.Width
                    ev.Graphics.DrawString(Format(SaldoValue, "#,##0.00"), fText, Brushes.Black, SaldoPos - wWidth, TopLine)
                End If
            End If

        End While
        rdr.Close()
        For Each g As IDisposable In New IDisposable() {fText, fHead, fHeadBold, Bpen}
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

    Private Sub Auszug_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' The connection opened for printing is let go with the form.
        Vrb.Close()
    End Sub

    ''' <summary>
    ''' Both radio buttons share one container, so choosing rbAM unchecks rbVM and lands here too.
    ''' That path fills in the current month.
    ''' </summary>
    Private Sub rbVM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbVM.CheckedChanged
        Dim Monat As Integer = Month(Now())
        Dim Jahr As Integer = Year(Now())
        If rbVM.Checked = True Then
            ' In January the previous month wraps to December of the prior year.
            Monat = Monat - 1
            If Monat = 0 Then
                Monat = 12
                Jahr = Jahr - 1
            End If
        End If
        tbVom.Text = "01." & Format(Monat, "00") & "." & Format(Jahr, "0000")
        ' Day 0 of the following month is the last day of the chosen month. For example, month 2
        ' gives day 0 of month 3, which is 28 or 29. Month 12 + 1 rolls into the next year.
        tbBis.Text = DateSerial(Year(tbVom.Text), Month(tbVom.Text) + 1, 0)

    End Sub
End Class
