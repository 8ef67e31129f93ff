' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0), which does not exist here: the
' program's OleDb calls are handed to SQLite through Mono.Data.Sqlite. This is a command's
' parameter list. As in Jet, values are bound to the "?" marks in the order they were added and
' their names are not used.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbParameterCollection

        Private ReadOnly lstValues As New List(Of Object)

        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            lstValues.Add(If(value, DBNull.Value))
        End Sub

        ' The parameters are made without a name, so SQLite binds them by position.
        Friend Sub AddTo(ByVal command As SqliteCommand)
            For Each value As Object In lstValues
                command.Parameters.Add(New SqliteParameter With {.Value = value})
            Next
        End Sub

    End Class

End Namespace
