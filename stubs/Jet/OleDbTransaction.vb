' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0), which does not exist here: the
' program's OleDb calls are handed to SQLite through Mono.Data.Sqlite. This is a transaction.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbTransaction

        Private ReadOnly objConnection As OleDbConnection
        Friend ReadOnly Sqlite As SqliteTransaction

        Friend Sub New(ByVal connection As OleDbConnection)
            objConnection = connection
            Sqlite = connection.Sqlite.BeginTransaction()
        End Sub

        Public Sub Commit()
            Sqlite.Commit()
            objConnection.Transaction = Nothing
        End Sub

        Public Sub Rollback()
            Sqlite.Rollback()
            objConnection.Transaction = Nothing
        End Sub

    End Class

End Namespace
