''' <summary>
''' The Buchung table adapter (J16) on a Kasse.sdf made as Form1 makes it.
''' </summary>
Public Class AdapterTests

    <Fact>
    Public Sub J16_TableAdapter_FuegtEinAendertUndLoescht()
        ' The form shown by Neu sets up Kasse.sdf, so the adapter below works on an empty Buchung
        ' table.
        Neu()
        Dim ta As New KasseDataSetTableAdapters.BuchungTableAdapter()
        ta.Insert("2026121000000", "10.12.2026", "Meier", "Miete", "", "1000", "12.50", "Ein")
        ta.Insert("2026121100000", "11.12.2026", "Post", "Porto", "", "", "2", "Aus")
        Assert.Equal(2, ta.GetData().Rows.Count)

        ' Update takes the seven new values first and the BKey of the row to change last; like
        ' Delete, it returns how many rows it hit.
        Assert.Equal(1, ta.Update("10.12.2026", "Meier", "Miete Dezember", "7", "1000", "13", "Ein", "2026121000000"))
        Assert.Equal(1, ta.Delete("2026121100000"))

        Assert.Equal({"2026121000000|10.12.2026|Meier|Miete Dezember|7|1000|13|Ein"}, Tabelle())
    End Sub

    <Fact>
    Public Sub J16_UpdateMitTabelle_SchreibtGeaenderteUndNeueZeilen()
        Dim f As Form1 = Neu()
        Buche(f, "101226", "Meier", "Miete", "12.50")
        Dim ta As New KasseDataSetTableAdapters.BuchungTableAdapter()
        Dim t As New KasseDataSet.BuchungDataTable()
        ta.Fill(t)
        t.Rows(0)("Betrag") = "99"
        t.Rows.Add("2026121200000", "12.12.2026", "Post", "", "", "", "2", "Aus")

        ' Only the edited row and the added one are written, two in all; the filled row keeps its
        ' other columns.
        Assert.Equal(2, ta.Update(t))
        Assert.Equal({"2026121000000|10.12.2026|Meier|Miete|||99|Ein",
                      "2026121200000|12.12.2026|Post||||2|Aus"}, Tabelle())
    End Sub
End Class
