' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0), which does not exist here: the
' program's OleDb calls are handed to SQLite through Mono.Data.Sqlite. This is a data adapter;
' Fill leaves the rows Unchanged in columns typed from the database.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbDataAdapter

        Public ReadOnly Property SelectCommand As OleDbCommand

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Return Fill(dataSet, "Table")
        End Function

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Using command As SqliteCommand = SelectCommand.ToSqlite(), adapter As New SqliteDataAdapter(command)
                Return adapter.Fill(dataSet, srcTable)
            End Using
        End Function

    End Class

End Namespace
