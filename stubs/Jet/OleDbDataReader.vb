' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0), which does not exist here: the
' program's OleDb calls are handed to SQLite through Mono.Data.Sqlite. This is a data reader.
' It takes all rows at once and lets SQLite go, so a reader left open (or closed after its
' connection) holds no lock on the database, as under Jet. NULL reads as DBNull.Value.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbDataReader

        Private ReadOnly lstNames As New List(Of String)
        Private ReadOnly lstRows As New List(Of Object())
        Private iRow As Integer = -1

        Friend Sub New(ByVal reader As SqliteDataReader)
            For i As Integer = 0 To reader.FieldCount - 1
                lstNames.Add(reader.GetName(i))
            Next
            Do While reader.Read()
                Dim values(reader.FieldCount - 1) As Object
                reader.GetValues(values)
                lstRows.Add(values)
            Loop
            reader.Close()
        End Sub

        Public Function Read() As Boolean
            iRow += 1
            Return iRow < lstRows.Count
        End Function

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return lstRows(iRow)(ordinal)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return lstRows(iRow)(lstNames.FindIndex(Function(n) n.Equals(name, StringComparison.OrdinalIgnoreCase)))
            End Get
        End Property

        Public Sub Close()
        End Sub

    End Class

End Namespace
