' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0), which does not exist here: the
' program's OleDb calls are handed to SQLite through Mono.Data.Sqlite. SQLite sends no info
' messages; this type is only named by handlers that nothing attaches.
Namespace Global.System.Data.OleDb

    Public Class OleDbInfoMessageEventArgs
        Inherits EventArgs
    End Class

End Namespace
