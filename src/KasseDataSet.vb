''' <summary>
''' Typed data set of Kasse.sdf for the Buchung table adapter: one table Buchung with the eight
''' text columns that Form1.makeDBF creates, BKey as key.
''' </summary>
Public Class KasseDataSet
    Inherits DataSet

    Public Sub New()
        Me.DataSetName = "KasseDataSet"
        Me.Tables.Add(New BuchungDataTable())
    End Sub

    Public Class BuchungDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("Buchung")
            For Each Spalte As String In New String() {"BKey", "Datum", "Wer", "Was", "Beleg", "Konto", "Betrag", "EinAus"}
                Me.Columns.Add(Spalte, GetType(String))
            Next
            Me.PrimaryKey = New DataColumn() {Me.Columns("BKey")}
        End Sub
    End Class
End Class
