' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0), which does not exist here: the
' program's OleDb calls are handed to SQLite through Mono.Data.Sqlite. The .mdb files are SQLite
' databases made from the schema scripts in src/DATA. This is the connection.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection

        Friend ReadOnly Sqlite As SqliteConnection
        Friend Transaction As OleDbTransaction

        ' The Data Source of the Jet connection string is a Windows path, read as a path of this
        ' machine: backslashes (the doubled one too) become one slash. The password is not used.
        ' A missing file is an error, as in Jet: SQLite must not create an empty database.
        Public Sub New(ByVal connectionString As String)
            Dim dataSource As String = ""
            For Each part As String In connectionString.Split(";"c)
                Dim pair() As String = part.Split(New Char() {"="c}, 2)
                If pair.Length = 2 AndAlso pair(0).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then
                    dataSource = pair(1).Trim()
                End If
            Next
            Dim path As String = Regex.Replace(dataSource.Replace("\", "/"), "/{2,}", "/")
            Sqlite = New SqliteConnection("Data Source=" & path & ";FailIfMissing=True")
        End Sub

        Public Sub Open()
            Sqlite.Open()
        End Sub

        ' Close may come twice, and a transaction that was neither committed nor rolled back is
        ' rolled back, as Jet does.
        Public Sub Close()
            If Sqlite.State = ConnectionState.Closed Then Return
            If Transaction IsNot Nothing Then Transaction.Rollback()
            Sqlite.Close()
        End Sub

        Public Function BeginTransaction() As OleDbTransaction
            Transaction = New OleDbTransaction(Me)
            Return Transaction
        End Function

    End Class

End Namespace
