''' <summary>
''' Shows and edits the cash book's owner name, additional text and license code, which are stored
''' together as one semicolon-separated line in Kasse.ini. Loading fills the text boxes from that
''' file, and saving writes them back. Saving also copies name and additional text onto Form1's
''' title and its wName and wZusatz fields. The license check runs on load and whenever focus leaves
''' the license box, and only updates the status label.
''' </summary>
Public Class FEinstellungen

    Private Sub FEinstellungen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' einstellungen in edit felder übertragen
        AcceptButton = btEspeichern
        CancelButton = btEEnde
        Dim [cStr] As String = ";;"
        ' Kasse.ini is a relative path, resolved against the current working directory; without it
        ' the fields stay as designed.
        If System.IO.File.Exists("Kasse.ini") Then
            [cStr] = System.IO.File.ReadAllText("Kasse.ini")
            ' If the file holds fewer than two semicolons, indexing part 1 or 2 throws.
            tbEName.Text = [cStr].Split(CChar(";"))(0)
            tbEZusatz.Text = [cStr].Split(CChar(";"))(1)
            tbELizenz.Text = [cStr].Split(CChar(";"))(2)
        End If
        lizcheck()
    End Sub

    Private Sub btEspeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEspeichern.Click
        ' einstellungen speichern
        System.IO.File.WriteAllText("Kasse.ini", tbEName.Text & ";" & tbEZusatz.Text & ";" & tbELizenz.Text)
        Form1.Text = "Kassenbuch - " & tbEName.Text & ", " & tbEZusatz.Text
        Form1.wName = tbEName.Text
        Form1.wZusatz = tbEZusatz.Text

    End Sub

    Private Sub btEEnde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEEnde.Click
        ' formular beenden
        Me.Close()
    End Sub

    Private Sub lizcheck()
        ' lizenz validierung
        Dim lichk As Integer = 7
        Dim cChr As String
        Dim lstr As String = ""
        Dim cuni As Integer
        For m = 1 To 5
            If m = 1 Then lichk = 5
            If m = 2 Then lichk = 2
            If m = 3 Then lichk = 1
            If m = 4 Then lichk = 4
            If m = 5 Then lichk = 3
            ' Padding with five spaces makes names shorter than five characters still yield five
            ' characters; each code is shifted by its position's offset, e.g. 'A' (65) at position
            ' 1 plus 5 gives 'F'.
            cChr = ChrW(AscW(Mid(tbEName.Text & Space(5), m, 1)) + lichk)
            lstr = lstr + UCase(cChr)
        Next
        cuni = 0
        ' Sums the codes of every license character except the last and keeps the final decimal
        ' digit of that sum.
        For m = 1 To Len(tbELizenz.Text) - 1
            Dim cAsc As Integer = Asc(Mid(tbELizenz.Text, m, 1))
            cuni = cuni + cAsc
        Next
        cuni = cuni Mod 10
        Dim lg As Boolean = True
        ' Only characters 3 to 7 are compared; the first two may be anything.
        If Not (Mid(tbELizenz.Text, 3, 5) = lstr) Then lg = False
        ' The check character is 'O' plus the digit, so it always lies between 'O' and 'X'.
        If Not (Microsoft.VisualBasic.Right(tbELizenz.Text, 1) = Chr(cuni + 79)) Then lg = False


        If lg = True Then
            lbEStatus.Text = "Lizenzcode OK!"
        Else
            lbEStatus.Text = "Lizenzcode ungültig!"
        End If

    End Sub
    Private Sub tbELizenz_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbELizenz.Leave
        lizcheck()
    End Sub
End Class
