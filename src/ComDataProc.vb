Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports SimpleDictVB.DictionaryHelper
Imports SimpleDictVB.Dictionary
Imports System.Text
Imports System.Net
Imports System.Collections.Specialized
Imports System
''' <summary>
''' Database access over OLE DB. Most public methods open a fresh connection from CONNSTRING into
''' the shared cn field, run one or a few SQL statements and close the connection. Most report
''' failure with a message box and a False, 0, empty or Nothing result instead of throwing. Row data
''' goes in and out as positional ArrayLists, so the index-to-column mapping of each method is the
''' contract its callers must keep.
''' </summary>
Public Class ComDataProc

    ''' <summary>
    ''' Shared by all methods, and each call overwrites it with a new connection. SetSum and
    ''' SetSumIncome open none of their own and run on whatever connection is already stored here.
    ''' </summary>
    Dim cn As OleDbConnection
    ''' <summary>
    ''' Shared like cn; each query that fills a DataSet replaces it with a new adapter.
    ''' </summary>
    Dim da As OleDbDataAdapter
    Dim strMode As String = "Add"
    Dim iItemNo As String
    Dim strName As String
    Dim strToday As String
    Dim iC1 As Integer
    Dim bLoad As Boolean
    ''' <summary>
    ''' Evaluated once when the instance is created, so every connection this instance opens uses
    ''' the value read at that moment.
    ''' </summary>
    Dim CONNSTRING As String = CommonString.strCon
    ''' <summary>
    ''' Assigned only by InsertCharge. SetSum and SetSumIncome attach their commands to it, so they
    ''' depend on a transaction started earlier on the connection held in cn.
    ''' </summary>
    Dim Tran As OleDbTransaction


    ''' <summary>
    ''' Returns up to the 100 keywords with the highest SEQ, highest first. Any failure gives back
    ''' the DataSet as far as it was filled, normally empty, and shows no message.
    ''' </summary>
    Public Function GetKeyWorld() As DataSet
        Dim ds As New DataSet
        Try
            Dim strSQl As String
            strSQl = "SELECT TOP 100 KEYWORD FROM T_KEYWORD " & _
                       " ORDER BY SEQ DESC "

            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            da = New OleDbDataAdapter(strSQl, cn)
            da.Fill(ds)
            cn.Close()
            Return ds
        Catch ex As Exception
            cn.Close()
            Return ds
        End Try
    End Function
    ''' <summary>
    ''' Records one keyword, then calls DelKeyWorld so the table is trimmed back toward 100 rows.
    ''' The trim result is ignored, so True means only that the insert succeeded.
    ''' </summary>
    Public Function SetKeyWorld(ByVal parmKeyWord As String) As Boolean
        Try
            Dim SqlStr As String
            SqlStr = " INSERT INTO T_KEYWORD(KEYWORD) VALUES (?)"
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            Dim cmd As New OleDbCommand(SqlStr, cn)
            ' OLE DB binds ? placeholders in the order the parameters are added, not by name, so
            ' the @ names used throughout this class are labels only. Nothing becomes "" here, so
            ' a null is never sent.
            cmd.Parameters.AddWithValue("@KEYWORD", If(parmKeyWord, ""))
            cmd.ExecuteNonQuery()
            cn.Close()
            'キーワードから１つ削除
            DelKeyWorld()
            Return True
        Catch ex As Exception
            If Not cn Is Nothing Then
                cn.Close()
            End If
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Keeps T_KEYWORD bounded. It counts the rows and, only when the count exceeds 100, deletes
    ''' the row or rows holding the smallest SEQ. One call removes one SEQ value, so 101 rows become
    ''' 100, but 105 rows become 104 and need further calls. The count and the delete run on two
    ''' separate connections.
    ''' </summary>
    Public Function DelKeyWorld() As Boolean
        Try
            Dim blnResult As Boolean
            Dim SqlStr As String
            SqlStr = " SELECT COUNT(*)  FROM T_KEYWORD "
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            Dim cmd As New OleDbCommand(SqlStr, cn)
            '結果セットを取得する
            Dim dr As OleDbDataReader = cmd.ExecuteReader()
            If dr.Read Then
                ' The test is strictly greater than, so a table of exactly 100 rows is left alone.
                If dr(0) > 100 Then
                    blnResult = True
                End If
            End If
            cn.Close()
            If blnResult = True Then
                ' The subquery targets the lowest SEQ, the opposite end from the SEQ DESC list
                ' that GetKeyWorld returns.
                SqlStr = " DELETE * FROM T_KEYWORD WHERE SEQ = ( SELECT MIN(SEQ) FROM T_KEYWORD ) "
                cn = New OleDbConnection(CONNSTRING)
                cn.Open()
                Dim cmdDel As New OleDbCommand(SqlStr, cn)
                cmdDel.ExecuteNonQuery()
                cn.Close()
            End If
        Catch ex As Exception
            If Not cn Is Nothing Then
                cn.Close()
            End If
            Return False
        End Try
    End Function
    ''' <summary>
    ''' iSeq is an Integer, so the concatenated WHERE clause can only contain a number. A failure is
    ''' shown to the user and returns False.
    ''' </summary>
    Public Function DelGift(ByVal iSeq As Integer) As Boolean
        Try
            Dim SqlStr As String
            SqlStr = " DELETE * FROM GIFT  WHERE id =  " & iSeq
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            Dim cmd As New OleDbCommand(SqlStr, cn)
            cmd.ExecuteNonQuery()
            cn.Close()
            Return True
        Catch ex As Exception
            If Not cn Is Nothing Then
                cn.Close()
            End If
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function
#Region "P-2007月計画"
    ''' <summary>
    ''' Same pattern as DelGift, removing M2 rows whose c1 equals iSeq.
    ''' </summary>
    Public Function DelPay(ByVal iSeq As Integer) As Boolean
        Try
            Dim SqlStr As String
            SqlStr = " DELETE * FROM M2  WHERE c1 =  " & iSeq
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            Dim cmd As New OleDbCommand(SqlStr, cn)
            cmd.ExecuteNonQuery()
            cn.Close()
            Return True
        Catch ex As Exception
            If Not cn Is Nothing Then
                cn.Close()
            End If
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same pattern against M21, matching c1.
    ''' </summary>
    Public Function DelIncome(ByVal iSeq As Integer) As Boolean
        Try
            Dim SqlStr As String
            SqlStr = " DELETE * FROM M21  WHERE c1 =  " & iSeq
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            Dim cmd As New OleDbCommand(SqlStr, cn)
            cmd.ExecuteNonQuery()
            cn.Close()
            Return True
        Catch ex As Exception
            If Not cn Is Nothing Then
                cn.Close()
            End If
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Duplicate check used by PlanInsert. It returns True when an M5 row already has the c3 and c4
    ''' values found at positions 1 and 2 of the array, the same positions PlanInsert writes into c3
    ''' and c4.
    ''' </summary>
    Public Function chkPlanInsert(ByVal parmAry As ArrayList) As Boolean
        Dim ary2 As ArrayList = parmAry
        Dim SqlStr As String
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Try
            SqlStr = "SELECT * FROM M5 WHERE "

            SqlStr = SqlStr & "c3 = ?"
            SqlStr = SqlStr & " AND c4 = ?"

            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            cmd = New OleDbCommand(SqlStr, cn)
            ' ToText turns Nothing into "", so both values are always bound as strings.
            cmd.Parameters.AddWithValue("@c3", ToText(ary2(1)))
            cmd.Parameters.AddWithValue("@c4", ToText(ary2(2)))
            dr = cmd.ExecuteReader()
            'データがあるかゴチェック
            If dr.Read Then
                dr.Close()
                cn.Close()
                Return True
            End If
            dr.Close()
            cn.Close()
            Return False
        Catch ex As Exception
            cn.Close()
            MessageBox.Show(ex.Message, "エラー通知")
            ' An error here returns True, so PlanInsert does not go on to insert.
            Return True
        End Try
    End Function
    ''' <summary>
    ''' Reads only the first M5 row matching the year and month and returns six values: the first
    ''' column, c3 with a 年 suffix, c4 with a 月 suffix, then c5, c7 and c9. An empty list means
    ''' either no match or an error that was already reported by message box.
    ''' </summary>
    Public Function GetPlanList(ByVal strPlanYear As String, ByVal strPlanMonth As String) As ArrayList
        Dim aryResult As New ArrayList
        Dim SqlStr As String
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Try
            SqlStr = "SELECT * FROM M5 WHERE "

            SqlStr = SqlStr & "c3 = ?"
            SqlStr = SqlStr & " AND c4 = ?"

            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            cmd = New OleDbCommand(SqlStr, cn)
            cmd.Parameters.AddWithValue("@c3", If(strPlanYear, ""))
            cmd.Parameters.AddWithValue("@c4", If(strPlanMonth, ""))
            dr = cmd.ExecuteReader()
            'データがあるかゴチェック
            If dr.Read Then
                ' These ordinals rely on SELECT * returning the columns in table order, so that
                ' dr(n) is column c(n+1).
                aryResult.Add(dr(0))
                aryResult.Add(dr(2) & "年") 'c3 
                aryResult.Add(dr(3) & "月") 'c4
                aryResult.Add(dr(4))    'c5
                aryResult.Add(dr(6))    'c7
                aryResult.Add(dr(8))    'c9
            End If
            dr.Close()
            Return aryResult
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー通知")
            Return aryResult
        Finally
            cn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Rejects a plan whose year and month (positions 1 and 2) already exist, then inserts
    ''' positions 0 to 8 into c2 to c10 in order. The duplicate check and the insert run on separate
    ''' connections.
    ''' </summary>
    Public Function PlanInsert(ByVal parmAry As ArrayList) As Boolean
        Dim ary2 As ArrayList = parmAry
        If chkPlanInsert(parmAry) = True Then
            MessageBox.Show("すでに登録されています。入力確認してくだい")
            Return False
        End If
        Try
            Dim SqlStr As String
            SqlStr = "INSERT  INTO M5(c2,c3,c4,c5,c6,c7,c8,c9,c10) VALUES(?,?,?,?,?,?,?,?,?)"
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            Dim cmd As New OleDbCommand(SqlStr, cn)
            For i As Integer = 0 To 8
                ' Nine parameters fill nine placeholders. An array with fewer than nine entries
                ' throws, and that is reported as an error.
                cmd.Parameters.AddWithValue("@p" & i, ToText(ary2(i)))
            Next
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー通知")
            Return False
        Finally
            cn.Close()
        End Try

    End Function
    ''' <summary>
    ''' Positions 0 to 5 update kubun, name, senddate, goods, amount and mem in that order. Position
    ''' 6 is the id for the WHERE clause; it is added last and unconverted because binding is
    ''' positional.
    ''' </summary>
    Public Function UpdateGift(ByVal parmAry As ArrayList) As Boolean
        Dim ary2 As ArrayList = parmAry
        Try
            Dim SqlStr As String
            SqlStr = "UPDATE  GIFT"
            SqlStr = SqlStr & " SET kubun = ?"
            SqlStr = SqlStr & ",name = ?"
            SqlStr = SqlStr & ",senddate = ?"
            SqlStr = SqlStr & ",goods = ?"
            SqlStr = SqlStr & ",amount = ?"
            SqlStr = SqlStr & ",mem = ?"
            SqlStr = SqlStr & " WHERE id = ?"
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            Dim cmd As New OleDbCommand(SqlStr, cn)
            For i As Integer = 0 To 5
                cmd.Parameters.AddWithValue("@p" & i, ToText(ary2(i)))
            Next
            cmd.Parameters.AddWithValue("@id", ary2(6))
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー通知")
            Return False
        Finally
            cn.Close()
        End Try
    End Function
    ''' <summary>
    ''' The row is found by matching positions 9 and 10 against its current c3 and c4, so positions
    ''' 1 and 2 can move it to a new year and month. Binding follows placeholder order: 0→c2, 1→c3,
    ''' 2→c4, 3→c5, 5→c7, 7→c9, then 9 and 10 for the WHERE clause. Positions 4, 6 and 8 (c6, c8 and
    ''' c10 in PlanInsert's layout) are skipped, so those columns keep their values.
    ''' </summary>
    Public Function PlanUpdate(ByVal parmAry As ArrayList) As Boolean
        Dim ary2 As ArrayList = parmAry
        Try
            Dim SqlStr As String
            SqlStr = "UPDATE  M5"
            SqlStr = SqlStr & " SET c2 = ?"
            SqlStr = SqlStr & ",c3 = ?"
            SqlStr = SqlStr & ",c4 = ?"
            SqlStr = SqlStr & ",c5 = ?"
            SqlStr = SqlStr & ",c7 = ?"
            SqlStr = SqlStr & ",c9 = ?"
            SqlStr = SqlStr & " WHERE c3 = ?"
            SqlStr = SqlStr & " AND c4 = ?"
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            Dim cmd As New OleDbCommand(SqlStr, cn)
            For Each i As Integer In New Integer() {0, 1, 2, 3, 5, 7, 9, 10}
                cmd.Parameters.AddWithValue("@p" & i, ToText(ary2(i)))
            Next
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー通知")
            Return False
        Finally
            cn.Close()
        End Try
    End Function
#End Region

#Region "月決算"
    ''' <summary>
    ''' Inserts one M2 row. Positions 0 to 9 go to c2 through c11 as text, and position 10 goes to
    ''' c12 with its own type.
    ''' </summary>
    Public Function Insert(ByVal parmYear As String, ByVal parmMonth As String, ByVal parmAry As ArrayList) As Boolean
        Dim aryResult As New ArrayList
        Try
            Dim SqlStr As String
            SqlStr = "INSERT  INTO M2(c2,c3,c4,c5,c6,c7,c8,c9,c10,c11,c12) VALUES(?,?,?,?,?,?,?,?,?,?,?)"
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            Dim cmd As New OleDbCommand(SqlStr, cn)
            For i As Integer = 0 To 9
                cmd.Parameters.AddWithValue("@p" & i, ToText(parmAry(i)))
            Next
            ' Only this value skips ToText, so c12 can receive a non-string value while every
            ' other field is sent as a string.
            cmd.Parameters.AddWithValue("@p10", parmAry(10))
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        Finally
            cn.Close()
        End Try
    End Function
#End Region
#Region "給料"
    '給料更新
    Public Function UpdateSalery(ByVal ds As DataSet, ByVal ds2 As DataSet) As Boolean
        ' Rewrites existing t_salary rows from two DataSets: rows of ds update kubun 0 and rows of
        ' ds2 update kubun 1. Columns 0 and 1 of each row select the record by itemid and
        ' itemname, and column 3 supplies the amount, with DBNull written as 0. All statements
        ' share one connection with no transaction, so an error stops the loop but leaves earlier
        ' updates in place.
        Try
            Dim cmd As OleDbCommand
            Dim sql As System.Text.StringBuilder
            Dim i As Integer
            Dim j As Integer
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                sql = New System.Text.StringBuilder
                sql.Append("UPDATE t_salary")
                sql.Append(" SET amount=")
                sql.Append(IIf(ds.Tables(0).Rows(i).Item(3) Is DBNull.Value, 0, ds.Tables(0).Rows(i).Item(3)))
                sql.Append(",updatedate='")
                ' updatedate receives the current date, with a midnight time, in the current
                ' culture's default string form, quoted as text.
                sql.Append(Today.ToString)
                sql.Append("' WHERE itemid = ")
                sql.Append(ds.Tables(0).Rows(i).Item(0))
                sql.Append(" AND itemname = ")
                ' itemname is appended without quotes, so the value in column 1 must be numeric
                ' for the statement to parse.
                sql.Append(ds.Tables(0).Rows(i).Item(1))
                sql.Append(" AND kubun = 0")
                cmd = New OleDbCommand(sql.ToString, cn)
                cmd.ExecuteNonQuery()
            Next

            ' The second pass repeats the first for ds2, differing only in kubun 1.
            For j = 0 To ds2.Tables(0).Rows.Count - 1
                sql = New System.Text.StringBuilder
                sql.Append("UPDATE t_salary")
                sql.Append(" SET amount=")
                sql.Append(IIf(ds2.Tables(0).Rows(j).Item(3) Is DBNull.Value, 0, ds2.Tables(0).Rows(j).Item(3)))
                sql.Append(",updatedate='")
                sql.Append(Today.ToString)
                sql.Append("' WHERE itemid = ")
                sql.Append(ds2.Tables(0).Rows(j).Item(0))
                sql.Append(" AND itemname = ")
                sql.Append(ds2.Tables(0).Rows(j).Item(1))
                sql.Append(" AND kubun = 1")
                cmd = New OleDbCommand(sql.ToString, cn)
                cmd.ExecuteNonQuery()
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        Finally
            cn.Close()
        End Try
    End Function
    '給料INSERT
    Public Function InsertSalery(ByVal ds As DataSet, ByVal ds2 As DataSet) As Integer
        ' Stores rows from both DataSets under one new itemid and returns that id, or 0 on
        ' failure. Rows of ds are stored with kubun 0 and rows of ds2 with kubun 1, taking
        ' itemname from column 0 and amount from column 2.
        Dim itemid As Integer
        Dim cmd As OleDbCommand
        Try
            Dim i As Integer
            Dim j As Integer
            Dim cn2 As OleDbConnection
            Dim dr As OleDbDataReader
            Dim sqlMax As String
            Dim sql As System.Text.StringBuilder
            sqlMax = "SELECT MAX(itemid) +1 as MAXID FROM t_salary "
            cn2 = New OleDbConnection(CONNSTRING)
            cn2.Open()
            cmd = New OleDbCommand(sqlMax, cn2)
            dr = cmd.ExecuteReader()
            If dr.Read() Then
                ' If MAX(itemid) is 7, every row inserted below gets 8. On an empty table MAX+1 is
                ' NULL, so the id becomes 1.
                itemid = IIf(dr(0) Is DBNull.Value, 1, dr(0))
            End If
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                sql = New System.Text.StringBuilder
                sql.Append("INSERT  INTO t_salary(itemid,itemname,kubun,amount,insertdate) VALUES(")
                sql.Append(itemid)
                sql.Append(",")
                sql.Append(ds.Tables(0).Rows(i).Item(0))
                sql.Append(",")
                sql.Append(0)
                sql.Append(",")
                sql.Append(ds.Tables(0).Rows(i).Item(2))
                sql.Append(",'")
                sql.Append(Today.ToString)
                sql.Append("')")
                cmd = New OleDbCommand(sql.ToString, cn)
                cmd.ExecuteNonQuery()
            Next
            For j = 0 To ds2.Tables(0).Rows.Count - 1
                sql = New System.Text.StringBuilder
                sql.Append("INSERT  INTO t_salary(itemid,itemname,kubun,amount,insertdate) VALUES(")
                sql.Append(itemid)
                sql.Append(",")
                sql.Append(ds2.Tables(0).Rows(j).Item(0))
                sql.Append(",")
                sql.Append(1)
                sql.Append(",")
                sql.Append(ds2.Tables(0).Rows(j).Item(2))
                sql.Append(",'")
                sql.Append(Today.ToString)
                sql.Append("')")
                cmd = New OleDbCommand(sql.ToString, cn)
                cmd.ExecuteNonQuery()
            Next
            Return itemid
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            ' This is compensating cleanup: the inserts run without a transaction, so rows already
            ' written under this itemid are deleted. itemid stays 0 if the failure came before the
            ' id was read, and then nothing is deleted.
            If itemid > 0 Then
                cmd = New OleDbCommand("delete * from t_salary where itemid=" & itemid, cn)
                cmd.ExecuteNonQuery()
            End If

            Return 0
        Finally
            cn.Close()
        End Try
    End Function
#End Region


    ''' <summary>
    ''' Inserts one M21 row into c2 through c13 in order. Positions 0 to 6, 8 and 9 are bound as
    ''' text; positions 7, 10 and 11 keep their own types. Position 11 is also converted up front to
    ''' an Integer t_salary itemid, so a non-numeric value there throws before the Try and reaches
    ''' the caller.
    ''' </summary>
    Public Function InsertIncome(ByVal parmYear As String, ByVal parmMonth As String, ByVal parmAry As ArrayList) As Boolean
        Dim aryResult As New ArrayList
        Dim cmd As OleDbCommand
        Dim insertId As Integer = CInt(parmAry(11))
        Try
            Dim SqlStr As String
            SqlStr = "INSERT  INTO M21(c2,c3,c4,c5,c6,c7,c8,c9,c10,c11,c12,c13) VALUES(?,?,?,?,?,?,?,?,?,?,?,?)"
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            cmd = New OleDbCommand(SqlStr, cn)
            For i As Integer = 0 To 6
                cmd.Parameters.AddWithValue("@p" & i, ToText(parmAry(i)))
            Next
            cmd.Parameters.AddWithValue("@p7", parmAry(7))
            cmd.Parameters.AddWithValue("@p8", ToText(parmAry(8)))
            cmd.Parameters.AddWithValue("@p9", ToText(parmAry(9)))
            cmd.Parameters.AddWithValue("@p10", parmAry(10))
            cmd.Parameters.AddWithValue("@p11", parmAry(11))
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            ' On failure, the t_salary rows carrying that itemid are deleted, which removes a
            ' salary record like the one InsertSalery creates and returns the id of.
            If insertId > 0 Then
                cmd = New OleDbCommand("delete * from t_salary where itemid=" & insertId, cn)
                cmd.ExecuteNonQuery()
            End If
            Return False
        Finally
            cn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Updates one M2 row: position i always maps to column c(i+1). Positions 1 to 11 become c2 to
    ''' c12 as text, and position 0, the c1 of the row to change, is bound last to match the WHERE
    ''' placeholder.
    ''' </summary>
    Public Function UpDate(ByVal parmYear As String, ByVal parmMonth As String, ByVal parmAry As ArrayList) As Boolean
        Dim aryResult As New ArrayList
        Try
            Dim SqlStr As String
            SqlStr = "UPDATE  M2 "
            SqlStr = SqlStr & "SET c2=?"
            SqlStr = SqlStr & ",c3=?"
            SqlStr = SqlStr & ",c4=?"
            SqlStr = SqlStr & ",c5=?"
            SqlStr = SqlStr & ",c6=?"
            SqlStr = SqlStr & ",c7=?"
            SqlStr = SqlStr & ",c8=?"
            SqlStr = SqlStr & ",c9=?"
            SqlStr = SqlStr & ",c10=?"
            SqlStr = SqlStr & ",c11=?"
            SqlStr = SqlStr & ",c12=?"
            SqlStr = SqlStr & " WHERE c1 =?"
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            Dim cmd As New OleDbCommand(SqlStr, cn)
            For i As Integer = 1 To 11
                cmd.Parameters.AddWithValue("@p" & i, ToText(parmAry(i)))
            Next
            cmd.Parameters.AddWithValue("@p0", parmAry(0))
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        Finally
            cn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Inserts one T_CHARGE row inside a transaction kept in the Tran field. Positions 0 and 1
    ''' (familyid and amount) keep their types, while 2 and 3 are bound as text. If the insert
    ''' throws, Commit is never reached, and closing the connection in Finally rolls back the
    ''' pending transaction.
    ''' </summary>
    Public Function InsertCharge(ByVal parmAry As ArrayList) As Boolean
        Dim aryResult As New ArrayList
        Dim cmd As OleDbCommand
        Try
            aryResult = parmAry
            Dim SqlStr As String
            SqlStr = " INSERT INTO  T_CHARGE(familyid,amount,amountdate,online) "
            SqlStr = SqlStr & "VALUES (?,?,?,?)"
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            Tran = cn.BeginTransaction
            cmd = New OleDbCommand(SqlStr, cn)
            cmd.Parameters.AddWithValue("@familyid", aryResult(0))
            cmd.Parameters.AddWithValue("@amount", aryResult(1))
            cmd.Parameters.AddWithValue("@amountdate", ToText(aryResult(2)))
            cmd.Parameters.AddWithValue("@online", ToText(aryResult(3)))
            ' A command on a connection with a pending local transaction must carry that
            ' transaction, otherwise OLE DB refuses to execute it.
            cmd.Transaction = Tran
            cmd.ExecuteNonQuery()
            Tran.Commit()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        Finally
            If Not cn Is Nothing Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Uses InsertIncome's column order shifted by one position, because position 0 now holds the
    ''' c1 of the row. Positions 1 to 7, 9 and 10 are text, 8 and 11 keep their types, and 0 is
    ''' bound last for the WHERE clause.
    ''' </summary>
    Public Function UpDateIncome(ByVal parmYear As String, ByVal parmMonth As String, ByVal parmAry As ArrayList) As Boolean
        Dim aryResult As New ArrayList
        Try
            Dim SqlStr As String
            SqlStr = "UPDATE  M21 "
            SqlStr = SqlStr & "SET c2=?"
            SqlStr = SqlStr & ",c3=?"
            SqlStr = SqlStr & ",c4=?"
            SqlStr = SqlStr & ",c5=?"
            SqlStr = SqlStr & ",c6=?"
            SqlStr = SqlStr & ",c7=?"
            SqlStr = SqlStr & ",c8=?"
            SqlStr = SqlStr & ",c9=?"
            SqlStr = SqlStr & ",c10=?"
            SqlStr = SqlStr & ",c11=?"
            SqlStr = SqlStr & ",c12=?"
            SqlStr = SqlStr & " WHERE c1 =?"
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            Dim cmd As New OleDbCommand(SqlStr, cn)
            For i As Integer = 1 To 7
                cmd.Parameters.AddWithValue("@p" & i, ToText(parmAry(i)))
            Next
            cmd.Parameters.AddWithValue("@p8", parmAry(8))
            cmd.Parameters.AddWithValue("@p9", ToText(parmAry(9)))
            cmd.Parameters.AddWithValue("@p10", ToText(parmAry(10)))
            cmd.Parameters.AddWithValue("@p11", parmAry(11))
            cmd.Parameters.AddWithValue("@p0", parmAry(0))
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        Finally
            cn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Recomputes one month's total into a summary M2 row. Step one sums c6 over M2 rows of the
    ''' given year whose c2 links to an M3 row with c20 = '1', counting only rows whose c7 has the
    ''' month at characters 6 and 7. Step two looks for an M2 row with c2 = 1 whose c7 starts with
    ''' year/month. It updates that row's c6 or, if none exists, inserts one. Every command uses cn
    ''' and Tran as they already stand, and the connection is left open on success.
    ''' </summary>
    Public Function SetSum(ByVal parmYear As String, ByVal parmMonth As String) As Boolean
        '月支出計集計
        Dim ary As New ArrayList
        Dim cmd As OleDbCommand
        Dim SqlStr As String
        Dim dr As OleDbDataReader
        Dim i As Integer
        Try
            '月集計計算
            SqlStr = "SELECT "
            ' parmMonth must be two digits from "01" to "12". Any other value adds no column,
            ' leaving SELECT FROM, which fails and is reported through the Catch. For c7 text
            ' shaped yyyy/MM/dd the month sits at characters 6 and 7, so "03" picks every entry of
            ' the third month.
            If parmMonth = "01" Then
                SqlStr = SqlStr & " SUM(IIF(MID(M2.C7,6,2) = '01',M2.c6,0)) AS S1"
            End If
            If parmMonth = "02" Then
                SqlStr = SqlStr & "SUM(IIF(MID(M2.C7,6,2) = '02',M2.c6,0)) AS S2"
            End If
            If parmMonth = "03" Then
                SqlStr = SqlStr & "SUM(IIF(MID(M2.C7,6,2) = '03',M2.c6,0)) AS S3"
            End If
            If parmMonth = "04" Then
                SqlStr = SqlStr & "SUM(IIF(MID(M2.C7,6,2) = '04',M2.c6,0)) AS S4"
            End If
            If parmMonth = "05" Then
                SqlStr = SqlStr & "SUM(IIF(MID(M2.C7,6,2) = '05',M2.c6,0)) AS S5"
            End If
            If parmMonth = "06" Then
                SqlStr = SqlStr & "SUM(IIF(MID(M2.C7,6,2) = '06',M2.c6,0)) AS S6"
            End If
            If parmMonth = "07" Then
                SqlStr = SqlStr & "SUM(IIF(MID(M2.C7,6,2) = '07',M2.c6,0)) AS S7"
            End If
            If parmMonth = "08" Then
                SqlStr = SqlStr & "SUM(IIF(MID(M2.C7,6,2) = '08',M2.c6,0)) AS S8"
            End If
            If parmMonth = "09" Then
                SqlStr = SqlStr & "SUM(IIF(MID(M2.C7,6,2) = '09',M2.c6,0)) AS S9"
            End If
            If parmMonth = "10" Then
                SqlStr = SqlStr & "SUM(IIF(MID(M2.C7,6,2) = '10',M2.c6,0)) AS S10"
            End If
            If parmMonth = "11" Then
                SqlStr = SqlStr & "SUM(IIF(MID(M2.C7,6,2) = '11',M2.c6,0)) AS S11"
            End If
            If parmMonth = "12" Then
                SqlStr = SqlStr & "SUM(IIF(MID(M2.C7,6,2) = '12',M2.c6,0)) AS S12 "
            End If
            SqlStr = SqlStr & " FROM M2,M3 "
            SqlStr = SqlStr & " WHERE M2.c2 = M3.c1 AND M3.c20 = '1' "
            ' The year range is a string comparison on c7 and assumes the same zero-padded
            ' yyyy/MM/dd text the MID test relies on. The upper bound is the first day of the
            ' following year, built from CInt(parmYear) + 1.
            SqlStr = SqlStr & " AND M2.c7 >= '" & parmYear & "/01/01'"
            SqlStr = SqlStr & " AND M2.c7 < '" & CInt(parmYear) + 1 & "/01/01'"
            cmd = New OleDbCommand(SqlStr, cn)
            cmd.Transaction = Tran
            dr = cmd.ExecuteReader()
            ' An aggregate without GROUP BY returns a single row, so the loop runs once and ary(0)
            ' holds the month's sum. i counts columns, not rows.
            Do While dr.Read
                ary.Add(dr(i))
                i = i + 1
            Loop
            dr.Close()
            '集計に計算データがあればupdate
            Dim strDo As String
            SqlStr = "SELECT * FROM M2 "
            SqlStr = SqlStr & " WHERE M2.c2 = 1"
            ' MID(c7,1,7) is the yyyy/MM prefix, so a summary row dated on any day of that month
            ' matches.
            SqlStr = SqlStr & " AND MID(M2.C7,1,7) = '" & parmYear & "/" & parmMonth & "'"
            cmd = New OleDbCommand(SqlStr, cn)
            cmd.Transaction = Tran
            dr = cmd.ExecuteReader()
            ' Only whether a row exists matters here; its contents are never read.
            If dr.Read = True Then
                strDo = "UPDATE"
            Else
                strDo = "INSERT"
            End If
            dr.Close()
            If strDo = "UPDATE" Then
                SqlStr = " UPDATE M2 SET c2 = 1 "
                SqlStr = SqlStr & ",c6 =  " & ary(0)
                SqlStr = SqlStr & " WHERE M2.c2 = 1"
                SqlStr = SqlStr & " AND MID(M2.C7,1,7) = '" & parmYear & "/" & parmMonth & "'"
                cmd = New OleDbCommand(SqlStr, cn)
                cmd.Transaction = Tran
                cmd.ExecuteNonQuery()
            ElseIf strDo = "INSERT" Then
                ' The new summary row gets c2 = 1 and a c7 on day 01 of the month. The prefix test
                ' above finds it on the next run, so later runs update it instead of inserting
                ' another.
                SqlStr = " INSERT INTO  M2(c2,c7,c6) VALUES (1,'" & parmYear & "/" & parmMonth & "/01'," & ary(0) & ")"
                cmd = New OleDbCommand(SqlStr, cn)
                cmd.Transaction = Tran
                cmd.ExecuteNonQuery()
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same two-step monthly total as SetSum, applied to M21 instead of M2, with the same
    ''' preconditions on the month value, the c7 format and the already-open connection and
    ''' transaction.
    ''' </summary>
    Public Function SetSumIncome(ByVal parmYear As String, ByVal parmMonth As String) As Boolean
        Dim ary As New ArrayList
        Dim cmd As OleDbCommand
        Dim SqlStr As String
        Dim dr As OleDbDataReader
        Dim i As Integer
        Try
            '月集計計算
            SqlStr = "SELECT "
            If parmMonth = "01" Then
                SqlStr = SqlStr & " SUM(IIF(MID(M21.C7,6,2) = '01',M21.c6,0)) AS S1"
            End If
            If parmMonth = "02" Then
                SqlStr = SqlStr & "SUM(IIF(MID(M21.C7,6,2) = '02',M21.c6,0)) AS S2"
            End If
            If parmMonth = "03" Then
                SqlStr = SqlStr & "SUM(IIF(MID(M21.C7,6,2) = '03',M21.c6,0)) AS S3"
            End If
            If parmMonth = "04" Then
                SqlStr = SqlStr & "SUM(IIF(MID(M21.C7,6,2) = '04',M21.c6,0)) AS S4"
            End If
            If parmMonth = "05" Then
                SqlStr = SqlStr & "SUM(IIF(MID(M21.C7,6,2) = '05',M21.c6,0)) AS S5"
            End If
            If parmMonth = "06" Then
                SqlStr = SqlStr & "SUM(IIF(MID(M21.C7,6,2) = '06',M21.c6,0)) AS S6"
            End If
            If parmMonth = "07" Then
                SqlStr = SqlStr & "SUM(IIF(MID(M21.C7,6,2) = '07',M21.c6,0)) AS S7"
            End If
            If parmMonth = "08" Then
                SqlStr = SqlStr & "SUM(IIF(MID(M21.C7,6,2) = '08',M21.c6,0)) AS S8"
            End If
            If parmMonth = "09" Then
                SqlStr = SqlStr & "SUM(IIF(MID(M21.C7,6,2) = '09',M21.c6,0)) AS S9"
            End If
            If parmMonth = "10" Then
                SqlStr = SqlStr & "SUM(IIF(MID(M21.C7,6,2) = '10',M21.c6,0)) AS S10"
            End If
            If parmMonth = "11" Then
                SqlStr = SqlStr & "SUM(IIF(MID(M21.C7,6,2) = '11',M21.c6,0)) AS S11"
            End If
            If parmMonth = "12" Then
                SqlStr = SqlStr & "SUM(IIF(MID(M21.C7,6,2) = '12',M21.c6,0)) AS S12 "
            End If
            SqlStr = SqlStr & " FROM M21,M3 "
            SqlStr = SqlStr & " WHERE M21.c2 = M3.c1 AND M3.c20 = '1' "
            SqlStr = SqlStr & " AND M21.c7 >= '" & parmYear & "/01/01'"
            SqlStr = SqlStr & " AND M21.c7 < '" & CInt(parmYear) + 1 & "/01/01'"
            cmd = New OleDbCommand(SqlStr, cn)
            cmd.Transaction = Tran
            dr = cmd.ExecuteReader()
            Do While dr.Read
                ary.Add(dr(i))
                i = i + 1
            Loop
            dr.Close()
            '集計に計算データがあればupdate
            Dim strDo As String
            SqlStr = "SELECT * FROM M21 "
            SqlStr = SqlStr & " WHERE M21.c2 = 1"
            SqlStr = SqlStr & " AND MID(M21.C7,1,7) = '" & parmYear & "/" & parmMonth & "'"
            cmd = New OleDbCommand(SqlStr, cn)
            cmd.Transaction = Tran
            dr = cmd.ExecuteReader()
            If dr.Read = True Then
                strDo = "UPDATE"
            Else
                strDo = "INSERT"
            End If
            dr.Close()
            If strDo = "UPDATE" Then
                SqlStr = " UPDATE M21 SET c2 = 1 "
                SqlStr = SqlStr & ",c6 =  " & ary(0)
                SqlStr = SqlStr & " WHERE M21.c2 = 1"
                SqlStr = SqlStr & " AND MID(M21.C7,1,7) = '" & parmYear & "/" & parmMonth & "'"
                cmd = New OleDbCommand(SqlStr, cn)
                cmd.Transaction = Tran
                cmd.ExecuteNonQuery()
            ElseIf strDo = "INSERT" Then
                SqlStr = " INSERT INTO  M21(c2,c7,c6) VALUES (1,'" & parmYear & "/" & parmMonth & "/01'," & ary(0) & ")"
                cmd = New OleDbCommand(SqlStr, cn)
                cmd.Transaction = Tran
                cmd.ExecuteNonQuery()
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Adds an M4 row with kubun fixed to 'F', the kind GetOnlineUser and GetOnlineUserMail read
    ''' back. Positions 0 to 8 fill name through disporder in order, all bound as text.
    ''' </summary>
    Public Function InsertPerson(ByVal parmAry As ArrayList) As Boolean
        Try
            Dim SqlStr As String
            SqlStr = "INSERT  INTO M4(kubun,name,relation,birthdate,age,tel,email,postcode,addr,disporder) VALUES('F',"
            SqlStr = SqlStr & "?,?,?,?,?,?,?,?,?"
            SqlStr = SqlStr & ")"
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            Dim cmd As New OleDbCommand(SqlStr, cn)
            For i As Integer = 0 To 8
                cmd.Parameters.AddWithValue("@p" & i, ToText(parmAry(i)))
            Next
            cmd.ExecuteNonQuery()
            cn.Close()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Inserts one GIFT row from positions 0 to 5, in the order GiftQueryMainDtl returns them.
    ''' amount goes through CInt, so a non-numeric value throws and is reported with a False result.
    ''' </summary>
    Public Function InsertGift(ByVal parmAry As ArrayList) As Boolean
        Try
            Dim SqlStr As String
            SqlStr = "INSERT  INTO GIFT(kubun,name,senddate,goods,amount,mem) VALUES ("
            SqlStr = SqlStr & "?,?,?,?,?,?"
            SqlStr = SqlStr & ")"
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            Dim cmd As New OleDbCommand(SqlStr, cn)
            cmd.Parameters.AddWithValue("@kubun", ToText(parmAry(0)))  '項目名称
            cmd.Parameters.AddWithValue("@name", ToText(parmAry(1)))  '名称
            cmd.Parameters.AddWithValue("@senddate", ToText(CStr(parmAry(2))))  '発送日,時刻
            cmd.Parameters.AddWithValue("@goods", ToText(parmAry(3)))  'ギフト品物
            cmd.Parameters.AddWithValue("@amount", CInt(parmAry(4)))  '金額
            cmd.Parameters.AddWithValue("@mem", ToText(parmAry(5)))  '人間関係
            cmd.ExecuteNonQuery()
            cn.Close()

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Adds an M4 row with kubun fixed to 'V'. Positions 0 to 6 fill name through addr as text, and
    ''' position 7 goes to disporder with its own type. GetOnlineItemMaster looks up the names of
    ''' T_ITEM 'V' entries by M4.id.
    ''' </summary>
    Public Function InsertVender(ByVal parmAry As ArrayList) As Boolean
        Try
            Dim SqlStr As String
            SqlStr = "INSERT  INTO M4(kubun,name,relation,tel,fax,email,postcode,addr,disporder) VALUES('V',"
            SqlStr = SqlStr & "?,?,?,?,?,?,?,?"
            SqlStr = SqlStr & ")"
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            Dim cmd As New OleDbCommand(SqlStr, cn)
            For i As Integer = 0 To 6
                cmd.Parameters.AddWithValue("@p" & i, ToText(parmAry(i)))
            Next
            cmd.Parameters.AddWithValue("@p7", parmAry(7))
            cmd.ExecuteNonQuery()
            cn.Close()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cn.Close()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Appends kubun, name, senddate, goods, amount and mem of one GIFT row to rtnValue, skipping
    ''' id at ordinal 0, so the list lines up with positions 0 to 5 of InsertGift and UpdateGift.
    ''' The list is appended to, not cleared, so it should arrive empty. When no row matches,
    ''' nothing is added, and errors are swallowed without any message.
    ''' </summary>
    Public Sub GiftQueryMainDtl(ByVal pId As Integer, ByRef rtnValue As ArrayList)
        Try
            Dim Sqlstr As String
            Sqlstr = "Select id,kubun,name,senddate,goods,amount,mem from GIFT where id =" & pId

            'ｐ -> 人間関係　区別　名称
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            Dim cmd As New OleDbCommand(Sqlstr, cn)
            '結果セットを取得する
            Dim dr As OleDbDataReader = cmd.ExecuteReader()
            If dr.Read Then
                rtnValue.Add(dr(1))
                rtnValue.Add(dr(2))
                rtnValue.Add(dr(3))
                rtnValue.Add(dr(4))
                rtnValue.Add(dr(5))
                rtnValue.Add(dr(6))
            End If
            dr.Close()

        Catch ex1 As Exception
        Finally
            If Not cn Is Nothing Then
                cn.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Looks up M3.c2 for the given c1. Id 0 returns the 未設定 placeholder without querying. The same
    ''' placeholder comes back when no row matches or anything throws, including a DBNull name that
    ''' cannot be assigned to a String.
    ''' </summary>
    Public Function GetItemName(ByVal pId As Integer) As String
        Dim strName As String = "未設定"
        If pId = 0 Then
            Return strName
        End If
        Try
            Dim Sqlstr As String
            Sqlstr = "Select c2 from M3 where c1 =" & pId
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            Dim cmd As New OleDbCommand(Sqlstr, cn)
            '結果セットを取得する
            Dim dr As OleDbDataReader = cmd.ExecuteReader()
            If dr.Read Then
                strName = dr(0)
            End If
            dr.Close()
            Return strName
        Catch
        Finally
            If Not cn Is Nothing Then
                cn.Close()
            End If
        End Try
        ' Reached only when the Try block threw, since the success path returns inside it.
        Return strName
    End Function
    ''' <summary>
    ''' Same lookup pattern for M4.name by id, but it falls back to "" instead of a placeholder and
    ''' has no shortcut for 0.
    ''' </summary>
    Public Function GetRersonName(ByVal pId As Integer) As String
        Dim strName As String = ""
        Try
            Dim Sqlstr As String
            Sqlstr = "Select name from M4 where id =" & pId
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            Dim cmd As New OleDbCommand(Sqlstr, cn)
            '結果セットを取得する
            Dim dr As OleDbDataReader = cmd.ExecuteReader()
            If dr.Read Then
                strName = dr(0)
            End If
            dr.Close()
            Return strName
        Catch
        Finally
            If Not cn Is Nothing Then
                cn.Close()
            End If
        End Try
        Return strName
    End Function
    ''' <summary>
    ''' Inserts one M2 row and, unless ImportMenu.strMenu equals one specific menu name, deletes the
    ''' matching entry on the online service before committing. It returns "" on success and
    ''' otherwise the error text or a sync failure message, so callers test for an empty string.
    ''' </summary>
    Public Function Insert(ByVal parmAry As ArrayList) As String
        Dim aryResult As ArrayList
        Dim cmd As OleDbCommand
        Dim strErr As String = ""
        aryResult = New ArrayList
        Try
            Dim SqlStr As String
            SqlStr = "INSERT  INTO M2(c2,c3,c4,c5,c6,c7,c8,c9,c10,c11,c12,online) VALUES(?,?,?,?,?,?,?,?,?,?,?,?)"
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            cmd = New OleDbCommand(SqlStr, cn)
            ' Positions 0 to 8 go to c2 through c10 as text. Position 9 goes to c11, with ""
            ' replaced by a single space. Position 10 goes to c12 unconverted, and position 11
            ' goes to online, with Nothing becoming "". Position 12 is not stored; it is the id
            ' sent to DelWebDate.
            For i As Integer = 0 To 8
                cmd.Parameters.AddWithValue("@p" & i, ToText(parmAry(i)))
            Next
            If parmAry(9).Equals("") Then
                cmd.Parameters.AddWithValue("@p9", " ")
            Else
                cmd.Parameters.AddWithValue("@p9", ToText(parmAry(9)))
            End If
            cmd.Parameters.AddWithValue("@p10", parmAry(10))
            If Not parmAry(11) Is Nothing Then
                cmd.Parameters.AddWithValue("@p11", ToText(parmAry(11)))
            Else
                cmd.Parameters.AddWithValue("@p11", "")
            End If
            ' The transaction is started on cn and attached to the command in one step, so the
            ' local insert stays uncommitted until the remote delete has answered.
            cmd.Transaction = cn.BeginTransaction
            cmd.ExecuteNonQuery()
            If ImportMenu.strMenu <> "NetSupperIto" Then
                ' DelWebDate returns False both for a non-matching reply and after a request
                ' error. Either case rolls the insert back, so the local row is kept only when the
                ' remote side confirmed.
                If Not DelWebDate(CInt(parmAry(12))) Then
                    cmd.Transaction.Rollback()
                    Return "webデータ同期できません"
                End If
            End If
            ' Any exception skips this Commit, and the Close in Finally then rolls back the
            ' pending transaction.
            cmd.Transaction.Commit()
            Return strErr
        Catch ex As Exception
            strErr = ex.Message
            Return strErr
        Finally
            cn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Concatenating with "" turns Nothing into "" and any other value into its string form, so
    ''' parameters built with it are non-null strings.
    ''' </summary>
    Private Function ToText(ByVal value As Object) As String
        Return "" & value
    End Function
    ''' <summary>
    ''' Posts the account settings as fields a and b, plus the id as sk, to listDel.php under
    ''' OnlineServiceUrl. It returns True only when the UTF-8 decoded reply equals the bytes in bOk
    ''' decoded the same way. The setting is joined with no separator, so it must end with its own
    ''' slash. After an exception it shows a message box and ends without an explicit Return, which
    ''' yields False.
    ''' </summary>
    Private Function DelWebDate(ByVal id As Integer) As Boolean
        Try
            Dim strUrl As String
            strUrl = My.Settings.OnlineServiceUrl & "listDel.php"
            Dim wc As New WebClient
            Dim ps As New NameValueCollection
            ps.Add("a", My.Settings.email)
            ps.Add("b", My.Settings.pass)
            ps.Add("sk", CStr(id))
            Dim resData As Byte() = wc.UploadValues(strUrl, ps)
            wc.Dispose()
            Dim resText As String = Encoding.UTF8.GetString(resData)
            Dim bOk As Byte() = {10, 79, 75}
            Console.Write(resText)
            If Encoding.UTF8.GetString(resData) = Encoding.UTF8.GetString(bOk) Then
                Return True
            End If
            Return False
        Catch ex As Exception
            MessageBox.Show("エラー発生" & ex.ToString())
        End Try
    End Function

#Region "オンラインアカウント"
    ''' <summary>
    ''' Builds the online item master grid with one UNION over T_ITEM kinds B, I, V and A. Each row
    ''' has 13 columns: SEQ, a fixed caption for the kind, name and id pairs for COLMN1 to COLMN5,
    ''' then COLMN6. Names come from M3.c2 matched on c1, except for kind V, which reads M4.name
    ''' matched on id. On error it returns Nothing after showing the message.
    ''' </summary>
    Public Function GetOnlineItemMaster() As DataSet
        Dim ds As New DataSet
        ds.Clear()
        ds = New DataSet("M2")
        Dim sql As New StringBuilder
        Try
            sql.Append("SELECT T_ITEM.SEQ,'分類項目',(SELECT C2 FROM M3 WHERE C1 = T_ITEM.COLMN1),T_ITEM.COLMN1,")
            sql.Append("(SELECT C2 FROM M3 WHERE C1 = T_ITEM.COLMN2),T_ITEM.COLMN2,")
            sql.Append("(SELECT C2 FROM M3 WHERE C1 = T_ITEM.COLMN3),T_ITEM.COLMN3,")
            sql.Append("(SELECT C2 FROM M3 WHERE C1 = T_ITEM.COLMN4),T_ITEM.COLMN4,")
            sql.Append("(SELECT C2 FROM M3 WHERE C1 = T_ITEM.COLMN5),T_ITEM.COLMN5,")
            sql.Append("T_ITEM.COLMN6")
            ' UNION drops duplicate rows, but SEQ is part of every row, so rows with distinct SEQ
            ' values all survive.
            sql.Append(" FROM T_ITEM WHERE T_ITEM.KUBUN ='B' ")
            sql.Append(" UNION ")
            sql.Append("SELECT T_ITEM.SEQ,'単位',(SELECT C2 FROM M3 WHERE C1 = T_ITEM.COLMN1),T_ITEM.COLMN1,")
            sql.Append("(SELECT C2 FROM M3 WHERE C1 = T_ITEM.COLMN2),T_ITEM.COLMN2,")
            sql.Append("(SELECT C2 FROM M3 WHERE C1 = T_ITEM.COLMN3),T_ITEM.COLMN3,")
            sql.Append("(SELECT C2 FROM M3 WHERE C1 = T_ITEM.COLMN4),T_ITEM.COLMN4,")
            sql.Append("(SELECT C2 FROM M3 WHERE C1 = T_ITEM.COLMN5),T_ITEM.COLMN5,")
            sql.Append("T_ITEM.COLMN6")
            sql.Append(" FROM T_ITEM WHERE T_ITEM.KUBUN ='I'")
            sql.Append(" UNION ")
            sql.Append("SELECT T_ITEM.SEQ,'取引先',(SELECT name FROM M4 WHERE id = T_ITEM.COLMN1),T_ITEM.COLMN1,")
            sql.Append("(SELECT name FROM M4 WHERE id = T_ITEM.COLMN2),T_ITEM.COLMN2,")
            sql.Append("(SELECT name FROM M4 WHERE id = T_ITEM.COLMN3),T_ITEM.COLMN3,")
            sql.Append("(SELECT name FROM M4 WHERE id = T_ITEM.COLMN4),T_ITEM.COLMN4,")
            sql.Append("(SELECT name FROM M4 WHERE id = T_ITEM.COLMN5),T_ITEM.COLMN5,")
            sql.Append("T_ITEM.COLMN6")
            sql.Append(" FROM T_ITEM WHERE T_ITEM.KUBUN ='V'")
            sql.Append(" UNION ")
            sql.Append("SELECT T_ITEM.SEQ,'出金口座',(SELECT C2 FROM M3 WHERE C1 = T_ITEM.COLMN1),T_ITEM.COLMN1,")
            sql.Append("(SELECT C2 FROM M3 WHERE C1 = T_ITEM.COLMN2),T_ITEM.COLMN2,")
            sql.Append("(SELECT C2 FROM M3 WHERE C1 = T_ITEM.COLMN3),T_ITEM.COLMN3,")
            sql.Append("(SELECT C2 FROM M3 WHERE C1 = T_ITEM.COLMN4),T_ITEM.COLMN4,")
            sql.Append("(SELECT C2 FROM M3 WHERE C1 = T_ITEM.COLMN5),T_ITEM.COLMN5,")
            sql.Append("T_ITEM.COLMN6")
            sql.Append(" FROM T_ITEM WHERE T_ITEM.KUBUN ='A' ")
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            da = New OleDbDataAdapter(sql.ToString, cn)
            da.Fill(ds)
            Return ds
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        Finally
            cn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Changes one cell of a T_ITEM row. iColIndex 1 to 5 writes iColmn into COLMN1 to COLMN5,
    ''' which appear at ordinals 3, 5, 7, 9 and 11 of GetOnlineItemMaster. Index 6 stores a mark:
    ''' 'X' for 0 and '◎' for anything else. Any other index leaves the UPDATE without a SET clause,
    ''' which fails and returns False.
    ''' </summary>
    Public Function UpdateOnlineItemMaster(ByVal iSeq As Integer, ByVal iColIndex As Integer, ByVal iColmn As Integer) As Boolean
        Try
            Dim SqlStr As String
            SqlStr = "UPDATE  T_ITEM"
            If iColIndex = 1 Then
                SqlStr = SqlStr & " SET COLMN1 = " & iColmn
            ElseIf iColIndex = 2 Then
                SqlStr = SqlStr & " SET COLMN2 = " & iColmn
            ElseIf iColIndex = 3 Then
                SqlStr = SqlStr & " SET COLMN3 = " & iColmn
            ElseIf iColIndex = 4 Then
                SqlStr = SqlStr & " SET COLMN4 = " & iColmn
            ElseIf iColIndex = 5 Then
                SqlStr = SqlStr & " SET COLMN5 = " & iColmn
            ElseIf iColIndex = 6 Then
                If iColmn = 0 Then
                    SqlStr = SqlStr & " SET COLMN6 = 'X' "
                Else
                    SqlStr = SqlStr & " SET COLMN6 = '◎' "
                End If
            End If
            SqlStr = SqlStr & " WHERE SEQ = " & iSeq
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            Dim cmd As New OleDbCommand(SqlStr, cn)
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー通知")
            Return False
        Finally
            cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Lists every M4 row of kind 'F', ordered by disporder, with id, name, email, pass, disporder
    ''' and upflg. Returns Nothing on error.
    ''' </summary>
    Public Function GetOnlineUser() As DataSet
        Dim ds As New DataSet
        ds.Clear()
        ds = New DataSet("M4")
        Try
            Dim SqlStr As String
            SqlStr = "SELECT id,name,email,pass,disporder,upflg FROM M4 where kubun='F'"
            SqlStr = SqlStr + " Order by disporder"
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            da = New OleDbDataAdapter(SqlStr, cn)
            da.Fill(ds)
            Return ds
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        Finally
            cn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Returns five values per matching M4 'F' row (id, name, email, pass and disporder), with a
    ''' DBNull email or pass turned into "". No match gives an empty list and an error gives
    ''' Nothing, so callers must handle both.
    ''' </summary>
    Public Function GetOnlineUserMail(ByVal parmId As String) As ArrayList
        Dim aryResult As New ArrayList
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Try
            Dim SqlStr As String
            SqlStr = "SELECT id,name,email,pass,disporder FROM M4 where id =@id and kubun='F'"
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            cmd = New OleDbCommand(SqlStr, cn)
            cmd.Parameters.AddWithValue("@id", parmId)
            dr = cmd.ExecuteReader()
            Do While dr.Read
                aryResult.Add(dr(0))
                aryResult.Add(dr(1))
                aryResult.Add(IIf(dr(2) Is DBNull.Value, "", dr(2)))
                aryResult.Add(IIf(dr(3) Is DBNull.Value, "", dr(3)))
                aryResult.Add(dr(4))
            Loop
            dr.Close()
            Return aryResult
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        Finally
            cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Writes one field of an M4 'F' row chosen by iColIndex: 1 and 2 both set PASS, and 6 sets
    ''' UPFLG. The value is bound as a parameter, with Nothing sent as "". Any other index leaves
    ''' the UPDATE without a SET clause, so it fails and returns False.
    ''' </summary>
    Public Function UpdateOnlineUser(ByVal iSeq As Integer, ByVal iColIndex As Integer, ByVal iColmn As String) As Boolean
        Try
            Dim SqlStr As String
            SqlStr = "UPDATE  M4"
            If iColIndex = 1 Then
                SqlStr = SqlStr & " SET PASS = ?"
            ElseIf iColIndex = 2 Then
                SqlStr = SqlStr & " SET PASS = ?"
            ElseIf iColIndex = 6 Then
                SqlStr = SqlStr & " SET UPFLG = ?"
            End If
            SqlStr = SqlStr & " WHERE id = " & iSeq
            SqlStr = SqlStr & " AND kubun='F'"
            cn = New OleDbConnection(CONNSTRING)
            cn.Open()
            Dim cmd As New OleDbCommand(SqlStr, cn)
            ' Uses the same indexes as the SET choice above, so a parameter is added only when the
            ' statement has a placeholder for it.
            If iColIndex = 1 OrElse iColIndex = 2 OrElse iColIndex = 6 Then
                cmd.Parameters.AddWithValue("@VALUE", If(iColmn, ""))
            End If
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー通知")
            Return False
        Finally
            cn.Close()
        End Try

    End Function
#End Region
End Class
