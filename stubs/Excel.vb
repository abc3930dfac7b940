' Stand-in for Excel (COM "Excel.Application"), a host program that these machines lack. Mono's
' CreateObject finds it by its ProgId. It offers only what FStat's Excel export calls, keeps the
' cells it is given and writes each value or formula to standard output as one line, such as
' "A5 = 01.12.2026" or "F9 = =SUM(F5:F8)". Formatting is taken and not shown.
Imports System.Runtime.InteropServices

Namespace Excel

    <ProgId("Excel.Application")>
    Public Class Application
        Public Property Visible As Boolean
        Public ReadOnly Property Workbooks As New Workbooks
    End Class

    Public Class Workbooks
        Public Function Add() As Workbook
            Return New Workbook
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property ActiveSheet As New Worksheet
    End Class

    Public Class Worksheet
        Public ReadOnly Zellen As New Dictionary(Of String, Object)

        ' "Blatt.Range("A1") = Wert" sets the cell's value, as Excel's default member does.
        Public Property Range(ByVal Adresse As String) As Object
            Get
                Return New Range(Me, Adresse)
            End Get
            Set(ByVal Wert As Object)
                Zellen(Adresse) = Wert
                Console.WriteLine(Adresse & " = " & CStr(Wert))
            End Set
        End Property
    End Class

    Public Class Range
        Private ReadOnly Blatt As Worksheet
        Private ReadOnly Adresse As String

        Public Sub New(ByVal Blatt As Worksheet, ByVal Adresse As String)
            Me.Blatt = Blatt
            Me.Adresse = Adresse
        End Sub

        Public WriteOnly Property Formula As String
            Set(ByVal Wert As String)
                Blatt.Range(Adresse) = Wert
            End Set
        End Property

        Public ReadOnly Property Font As New Font
        Public Property NumberFormat As String
        Public Property HorizontalAlignment As Integer

        Public ReadOnly Property EntireColumn As Range
            Get
                Return Me
            End Get
        End Property

        Public Sub Autofit()
        End Sub
    End Class

    Public Class Font
        Public Property Bold As Boolean
    End Class

End Namespace
