Imports System.Reflection
Imports Microsoft.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a fresh working folder and Form1 per test, the controls' events, and
''' answers to the program's modal dialogs (MsgBox, InputBox, print dialog), so that no test waits
''' for a person.
''' </summary>
Friend Module Hilfe
    ' The texts of the dialogs answered, in order.
    Friend ReadOnly Gesehen As New List(Of String)
    Private ReadOnly Antworten As New Queue(Of String)
    Private WithEvents Uhr As New Timer With {.Interval = 50}
    ' Days of the current month are typed as "dd" & MMyy and shown as "dd" & Monat.
    Friend ReadOnly MMyy As String = Format(Now, "MMyy")
    Friend ReadOnly Monat As String = Format(Now, ".MM.yyyy")

    ' A first start: an empty working folder, Kasse.ini if given, then Form1 shown.
    Friend Function Neu(Optional ByVal Ini As String = Nothing, Optional ByVal Zeigen As Boolean = True) As Form1
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        SqliteConnection.ClearAllPools()
        Dim Ordner As String = Path.Combine(Path.GetTempPath(), "kb" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Ordner)
        Directory.SetCurrentDirectory(Ordner)
        If Ini IsNot Nothing Then File.WriteAllText("Kasse.ini", Ini)
        Gesehen.Clear()
        Antworten.Clear()
        If Zeigen Then My.Forms.Form1.Show()
        Return My.Forms.Form1
    End Function

    ' The next modal dialogs get these answers: "OK", "Cancel", or the text to type into it.
    Friend Sub Antworte(ByVal ParamArray a() As String)
        For Each s As String In a
            Antworten.Enqueue(s)
        Next
        Uhr.Start()
    End Sub

    Private Sub Uhr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Uhr.Tick
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso Antworten.Count > 0 Then
                Dim a As String = Antworten.Dequeue()
                Dim Meldung As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Gesehen.Add(If(Meldung Is Nothing, f.Text, CStr(Meldung.GetValue(f))))
                If a = "Cancel" Then
                    f.DialogResult = DialogResult.Cancel
                Else
                    If a <> "OK" Then f.Controls.OfType(Of TextBox)().First().Text = a
                    If f.AcceptButton IsNot Nothing Then f.AcceptButton.PerformClick() Else f.DialogResult = DialogResult.OK
                End If
                Exit For
            End If
        Next
        If Antworten.Count = 0 Then Uhr.Stop()
    End Sub

    ' Raises a control's event as the user's action would, e.g. Löse(tb, "Leave").
    Friend Sub Löse(ByVal c As Control, ByVal Ereignis As String, Optional ByVal e As EventArgs = Nothing)
        c.GetType().GetMethod("On" & Ereignis, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {If(e, EventArgs.Empty)})
    End Sub

    ' Presses keys on a form, as its menu shortcuts get them, e.g. Taste(f, Keys.Control Or Keys.S).
    Friend Sub Taste(ByVal f As Form, ByVal Tasten As Keys)
        f.GetType().GetMethod("ProcessCmdKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {Message.Create(f.Handle, &H100, IntPtr.Zero, IntPtr.Zero), Tasten})
    End Sub

    ' Types into a field and leaves it.
    Friend Sub Tippe(ByVal tb As TextBox, ByVal Text As String)
        tb.Text = Text
        Löse(tb, "Leave")
    End Sub

    ' A booking through Form1's input fields and its button "buchen".
    Friend Sub Buche(ByVal f As Form1, ByVal Datum As String, ByVal Wer As String, ByVal Was As String, ByVal Betrag As String, Optional ByVal Aus As Boolean = False, Optional ByVal Beleg As String = "", Optional ByVal Konto As String = "")
        Tippe(f.tbDatum, Datum)
        f.tbWer.Text = Wer
        f.tbWas.Text = Was
        f.tbBeleg.Text = Beleg
        f.tbKonto.Text = Konto
        f.tbBetrag.Text = Betrag
        If Aus Then f.rbAus.Checked = True Else f.rbEin.Checked = True
        f.btOK.PerformClick()
    End Sub

    ' The list's rows, each as its cells joined with "|".
    Friend Function Zeilen(ByVal f As Form1) As List(Of String)
        Return f.lv.Items.Cast(Of ListViewItem).Select(Function(z) String.Join("|", z.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToList()
    End Function

    ' Table Buchung as rows "BKey|Datum|Wer|Was|Beleg|Konto|Betrag|EinAus", through the table adapter.
    Friend Function Tabelle() As List(Of String)
        Dim t As KasseDataSet.BuchungDataTable = New KasseDataSetTableAdapters.BuchungTableAdapter().GetData()
        Return t.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)).OrderBy(Function(s) s).ToList()
    End Function

    ' Runs a print job, answers the print dialog with OK and returns the lines of the page that the
    ' PDF printer wrote (pdftotext -layout), trimmed, with runs of spaces made one.
    Friend Function Drucke(ByVal Auftrag As Action) As List(Of String)
        Dim Ordner As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim Vorher As String() = If(Directory.Exists(Ordner), Directory.GetFiles(Ordner), New String() {})
        Antworte("OK")
        Auftrag()
        For i As Integer = 1 To 300
            Threading.Thread.Sleep(100)
            Dim Datei As String = If(Directory.Exists(Ordner), Directory.GetFiles(Ordner, "*.pdf").Except(Vorher).FirstOrDefault(), Nothing)
            If Datei Is Nothing Then Continue For
            Dim p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & Datei & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .StandardOutputEncoding = System.Text.Encoding.UTF8})
            Dim Text As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode = 0 AndAlso Text.Trim() <> "" Then
                Return Text.Split({vbLf}, StringSplitOptions.None).Select(Function(z) System.Text.RegularExpressions.Regex.Replace(z.Trim(), " +", " ")).Where(Function(z) z <> "").ToList()
            End If
        Next
        Throw New TimeoutException("No page from the PDF printer in " & Ordner)
    End Function
End Module
