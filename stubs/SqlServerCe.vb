' Stand-in for SQL Server Compact (System.Data.SqlServerCe), which is Windows-only and not served.
' It hands the work on to SQLite (Microsoft.Data.Sqlite), so a .sdf file here is a SQLite database,
' and it offers only the members that Kassenbuch calls.
Imports Microsoft.Data.Sqlite
Imports System.Data.Common

Namespace System.Data.SqlServerCe

    Public Class SqlCeEngine
        Private ReadOnly wVerbindung As String

        Public Sub New(ByVal connectionString As String)
            wVerbindung = connectionString
        End Sub

        ' Opening a SQLite connection makes the empty database file.
        Public Sub CreateDatabase()
            Using Vrb As New SqliteConnection(wVerbindung)
                Vrb.Open()
            End Using
        End Sub
    End Class

    Public Class SqlCeConnection
        Inherits SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            MyBase.New(connectionString)
        End Sub

        Public Shadows Function CreateCommand() As SqlCeCommand
            Return New SqlCeCommand With {.Connection = Me}
        End Function
    End Class

    ' No caller begins a transaction; the table adapter only hands this type on to its commands.
    Public Class SqlCeTransaction
    End Class

    Public Class SqlCeCommand
        Inherits SqliteCommand

        Public Shadows Property Transaction As SqlCeTransaction

        ' SQL Server Compact takes "Delete Buchung where ..." without FROM; SQLite needs the FROM.
        Public Overrides Property CommandText As String
            Get
                Return MyBase.CommandText
            End Get
            Set(ByVal value As String)
                MyBase.CommandText = Text.RegularExpressions.Regex.Replace(value, "^\s*delete\s+(?!from\s)", "DELETE FROM ", Text.RegularExpressions.RegexOptions.IgnoreCase)
            End Set
        End Property

        ' The rows are read at once, so the reader stays usable while the same command and
        ' connection run other statements, even ones that delete the rows it walks.
        Public Shadows Function ExecuteReader() As SqlCeDataReader
            Using rdr As SqliteDataReader = MyBase.ExecuteReader()
                Return New SqlCeDataReader(rdr)
            End Using
        End Function
    End Class

    Public Class SqlCeDataReader
        Private ReadOnly Zeilen As New Collections.Generic.List(Of Object())
        Private Zeile As Integer = -1

        Friend Sub New(ByVal rdr As IDataReader)
            Do While rdr.Read()
                Dim Werte(rdr.FieldCount - 1) As Object
                rdr.GetValues(Werte)
                Zeilen.Add(Werte)
            Loop
        End Sub

        Public Function Read() As Boolean
            Zeile += 1
            Return Zeile < Zeilen.Count
        End Function

        Public Function GetValue(ByVal i As Integer) As Object
            Return Zeilen(Zeile)(i)
        End Function

        ' A closed reader lets its rows go.
        Public Sub Close()
            Zeilen.Clear()
        End Sub
    End Class

    Public Class SqlCeParameter
        Inherits SqliteParameter

        ' SQLite keeps each value whole, in the column's own type, so the SQL Server type, size,
        ' precision and scale have nothing to hand on to.
        Public Sub New(ByVal parameterName As String, ByVal dbType As SqlDbType, ByVal size As Integer, ByVal direction As ParameterDirection, ByVal isNullable As Boolean, ByVal precision As Byte, ByVal scale As Byte, ByVal sourceColumn As String, ByVal sourceVersion As DataRowVersion, ByVal value As Object)
            Me.ParameterName = parameterName
            Me.Direction = direction
            Me.IsNullable = isNullable
            Me.SourceColumn = sourceColumn
            Me.SourceVersion = sourceVersion
            Me.Value = value
        End Sub
    End Class

    Public Class SqlCeDataAdapter
        Inherits DbDataAdapter

        Public Shadows Property SelectCommand As SqlCeCommand
            Get
                Return MyBase.SelectCommand
            End Get
            Set(ByVal value As SqlCeCommand)
                MyBase.SelectCommand = value
            End Set
        End Property

        Public Shadows Property InsertCommand As SqlCeCommand
            Get
                Return MyBase.InsertCommand
            End Get
            Set(ByVal value As SqlCeCommand)
                MyBase.InsertCommand = value
            End Set
        End Property

        Public Shadows Property UpdateCommand As SqlCeCommand
            Get
                Return MyBase.UpdateCommand
            End Get
            Set(ByVal value As SqlCeCommand)
                MyBase.UpdateCommand = value
            End Set
        End Property

        Public Shadows Property DeleteCommand As SqlCeCommand
            Get
                Return MyBase.DeleteCommand
            End Get
            Set(ByVal value As SqlCeCommand)
                MyBase.DeleteCommand = value
            End Set
        End Property
    End Class

End Namespace
