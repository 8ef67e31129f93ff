' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0), which does not exist here: the
' program's OleDb calls are handed to SQLite through Mono.Data.Sqlite. This is a command; its
' Access SQL is translated by JetSql when it runs.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbCommand

        Private ReadOnly strCommandText As String
        Private ReadOnly objConnection As OleDbConnection

        Public ReadOnly Property Parameters As New OleDbParameterCollection
        Public Property Transaction As OleDbTransaction

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            strCommandText = cmdText
            objConnection = connection
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Using command As SqliteCommand = ToSqlite()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Using command As SqliteCommand = ToSqlite()
                Return New OleDbDataReader(command.ExecuteReader())
            End Using
        End Function

        Friend Function ToSqlite() As SqliteCommand
            Dim command As New SqliteCommand(JetSql.ToSqlite(strCommandText), objConnection.Sqlite)
            If Transaction IsNot Nothing Then command.Transaction = Transaction.Sqlite
            Parameters.AddTo(command)
            Return command
        End Function

    End Class

End Namespace
