Imports System.Reflection

''' <summary>
''' Test data through the program's own OleDb classes (its Jet stand-in shares their names with
''' System.Data's, so they are reached through the program's assembly), values as parameters.
''' </summary>
Public Module Data
    ''' <summary>Runs a statement on m.mdb; a SELECT returns its rows.</summary>
    Public Function Db(ByVal sql As String, ByVal ParamArray values As Object()) As DataTable
        Return DbOn(HouseKeepAccountBook2008.CommonString.strCon, sql, values)
    End Function

    ''' <summary>Runs a statement on the database of the connection string; a SELECT returns its rows.</summary>
    Public Function DbOn(ByVal connection As String, ByVal sql As String, ByVal ParamArray values As Object()) As DataTable
        Dim program As Assembly = GetType(HouseKeepAccountBook2008.ComDataProc).Assembly
        Dim cn As Object = Activator.CreateInstance(program.GetType("System.Data.OleDb.OleDbConnection"), connection)
        Dim da As Object = Activator.CreateInstance(program.GetType("System.Data.OleDb.OleDbDataAdapter"), sql, cn)
        For Each v As Object In values
            da.SelectCommand.Parameters.AddWithValue("?", v)
        Next
        Dim ds As New DataSet
        cn.Open()
        If sql.TrimStart().StartsWith("SELECT", StringComparison.OrdinalIgnoreCase) Then
            da.Fill(ds)
        Else
            da.SelectCommand.ExecuteNonQuery()
            ds.Tables.Add()
        End If
        cn.Close()
        Return ds.Tables(0)
    End Function
End Module
