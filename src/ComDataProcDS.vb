Imports System.Data.OleDb

''' <summary>
''' Each method opens its own connection into the shared cn field and reports failures in a message
''' box instead of throwing, returning False or Nothing to the caller.
''' </summary>
Public Class ComDataProcDS

    Dim cn As OleDbConnection

    Dim da As OleDbDataAdapter

    Dim strMode As String = "Add"

    Dim iItemNo As String
    Dim strName As String
    Dim strToday As String
    Dim iC1 As Int32
    Dim bLoad As Boolean

    Dim CONNSTRING As String = CommonString.strConMds

    Dim Tran As OleDbTransaction

    'Adds a positional parameter holding the value as text
    Private Sub AddParam(ByVal cmd As OleDbCommand, ByVal value As Object)
        ' OleDb ignores parameter names and binds by position, so callers must add values in the
        ' same order as the ? marks in the SQL. VB's & turns Nothing into an empty string, so
        ' every value is sent as text.
        cmd.Parameters.AddWithValue("?", CStr(value & ""))
    End Sub

    Public Function chkPlanInsert(ByVal parmAry As ArrayList) As Boolean

        Dim ary As ArrayList = parmAry

        Dim SQLstr As String

        Try
            SQLstr = "SELECT * FROM M5 WHERE "
            SQLstr &= "c3 = ?"
            SQLstr &= " AND c4 = ?"

            'Instantiate a new OleDbConnection...
            cn = New OleDbConnection(CONNSTRING)

            'Open the connection...
            cn.Open()

            'Create a new OleDbCommand to issue some SQL DML against the connected database...
            Dim dsCmd As New OleDbCommand(SQLstr, cn)
            ' ary(1) and ary(2) are the values PlanInsert writes to c3 and c4, so an existing row
            ' with that pair counts as a duplicate.
            AddParam(dsCmd, ary(1))
            AddParam(dsCmd, ary(2))

            Dim myreader As OleDbDataReader = dsCmd.ExecuteReader
            If myreader.Read = True Then
                myreader.Close()
                cn.Close()
                Return True
            Else
                myreader.Close()
                cn.Close()
                Return False
            End If

        Catch ex As Exception
            cn.Close()
            'Dialog Output
            MessageBox.Show(ex.Message, "エラー通知")
            ' An error here returns True, so PlanInsert does not go on to insert.
            Return True
        End Try

    End Function

    Public Function PlanInsert(ByVal parmAry As ArrayList) As Boolean

        Dim ary As ArrayList = parmAry

        ' The duplicate check runs on its own connection before the insert connection is opened.
        If chkPlanInsert(parmAry) = True Then
            MessageBox.Show("すでに登録されています。入力確認してくだい")
            Return False
        End If

        Dim InsertStr As String

        Dim iRowCount As Int32

        Try

            InsertStr = "INSERT  INTO M5(c2,c3,c4,c5,c6,c7,c8,c9,c10) "
            InsertStr &= "VALUES("
            InsertStr &= "?"
            InsertStr &= ",?"
            InsertStr &= ",?"
            InsertStr &= ",?"
            InsertStr &= ",?"
            InsertStr &= ",?"
            InsertStr &= ",?"
            InsertStr &= ",?"
            InsertStr &= ",?"
            InsertStr &= ")"

            'Instantiate a new OleDbConnection...
            cn = New OleDbConnection(CONNSTRING)

            'Open the connection...
            cn.Open()

            'Create a new OleDbCommand to issue some SQL DML against the connected database...
            Dim dsCmd As New OleDbCommand(InsertStr, cn)
            ' ary(0) to ary(8) fill c2 to c10 in order, so the list needs at least nine items.
            For i As Integer = 0 To 8
                AddParam(dsCmd, ary(i))
            Next

            iRowCount = dsCmd.ExecuteNonQuery()

            Return True

        Catch ex As Exception
            'Dialog Output
            MessageBox.Show(ex.Message, "エラー通知")
            Return False
        Finally
            'Close the Connection...
            cn.Close()
        End Try

    End Function

    Public Function PlanUpdate(ByVal parmAry As ArrayList) As Boolean

        Dim ary As ArrayList = parmAry

        Dim UpdateStr As String

        Dim iRowCount As Integer

        Try
            UpdateStr = "UPDATE  M5"
            UpdateStr &= " SET c2 = ?"
            UpdateStr &= ",c3 = ?"
            UpdateStr &= ",c4 = ?"
            UpdateStr &= ",c5 = ?"
            UpdateStr &= ",c7 = ?"
            UpdateStr &= ",c9 = ?"
            'WHERE句
            UpdateStr &= " WHERE c3 = ?"
            UpdateStr &= " AND c4 = ?"

            'Instantiate a new OleDbConnection...
            cn = New OleDbConnection(CONNSTRING)

            'Open the connection...
            cn.Open()

            'Create a new OleDbCommand to issue some SQL DML against the connected database...
            Dim dsCmd As New OleDbCommand(UpdateStr, cn)
            ' Values follow the placeholder order: ary(0), ary(1), ary(2), ary(3), ary(5) and
            ' ary(7) go to c2, c3, c4, c5, c7 and c9. ary(9) and ary(10) select the row by its
            ' current c3 and c4, so the key itself can be changed. The list needs eleven items;
            ' c6, c8 and c10 keep their values.
            AddParam(dsCmd, ary(0))
            AddParam(dsCmd, ary(1))
            AddParam(dsCmd, ary(2))
            AddParam(dsCmd, ary(3))
            AddParam(dsCmd, ary(5))
            AddParam(dsCmd, ary(7))
            AddParam(dsCmd, ary(9))
            AddParam(dsCmd, ary(10))

            iRowCount = dsCmd.ExecuteNonQuery()

            cn.Close()

            MessageBox.Show("更新に成功しました。")

            Return True

        Catch ex As Exception
            'Dialog Output
            cn.Close()
            MessageBox.Show(ex.Message, "エラー通知")
            Return False
        End Try

    End Function

    Public Function InsertUpdateDairy(ByVal parmAry As ArrayList) As Boolean

        Dim ary As New ArrayList

        Dim iRowCount As Int32

        Try
            Dim strFlag As String

            Dim SQLstr As String

            SQLstr = "SELECT * FROM M_DAIRY "
            SQLstr &= " WHERE C_date = ?"

            cn = New OleDbConnection(CONNSTRING)

            cn.Open()

            'Create a new OleDbCommand to issue some SQL DML against the connected database...
            Dim dsCmd1 As New OleDbCommand(SQLstr, cn)
            AddParam(dsCmd1, parmAry(0))

            Dim MyDataReader As OleDbDataReader = dsCmd1.ExecuteReader

            ' One entry per date: an existing row for parmAry(0) is updated, otherwise a new one
            ' is inserted.
            If MyDataReader.Read = True Then
                strFlag = "UPDATE"
            Else
                strFlag = "INSERT"
            End If

            MyDataReader.Close()

            'Close the Connection...
            cn.Close()

            If strFlag = "INSERT" Then
                SQLstr = "INSERT  INTO M_DAIRY(C_date,C_title,C_text,C_img) "
                SQLstr &= "VALUES("
                SQLstr &= "?"
                SQLstr &= ",?"
                SQLstr &= ",?"
                SQLstr &= ",?"
                SQLstr &= ")"

                'Instantiate a new OleDbConnection...
                cn = New OleDbConnection(CONNSTRING)

                'Open the connection...
                cn.Open()

                'Create a new OleDbCommand to issue some SQL DML against the connected database...
                Dim dsCmd As New OleDbCommand(SQLstr, cn)
                ' Insert order is date, title, text, image, matching the column list.
                AddParam(dsCmd, parmAry(0))
                AddParam(dsCmd, parmAry(1))
                AddParam(dsCmd, parmAry(2))
                AddParam(dsCmd, parmAry(3))

                iRowCount = dsCmd.ExecuteNonQuery()
            ElseIf strFlag = "UPDATE" Then
                SQLstr = "UPDATE  M_DAIRY SET "
                SQLstr &= " C_title = ?"
                SQLstr &= ",C_text = ?"
                SQLstr &= ",C_img = ?"
                SQLstr &= " WHERE C_date = ?"

                'Instantiate a new OleDbConnection...
                cn = New OleDbConnection(CONNSTRING)

                'Open the connection...
                cn.Open()

                'Create a new OleDbCommand to issue some SQL DML against the connected database...
                Dim dsCmd As New OleDbCommand(SQLstr, cn)
                ' The date comes last here because its placeholder is in the WHERE clause. CDate
                ' throws if parmAry(0) is not a date, and AddParam turns the result back into
                ' text.
                AddParam(dsCmd, parmAry(1))
                AddParam(dsCmd, parmAry(2))
                AddParam(dsCmd, parmAry(3))
                AddParam(dsCmd, CDate(parmAry(0)))

                iRowCount = dsCmd.ExecuteNonQuery()

            End If

            Return True

        Catch ex As Exception
            'Dialog Output
            MessageBox.Show(ex.Message)

            Return False
        Finally
            'Close the Connection...
            If cn IsNot Nothing Then
                cn.Close()
            End If
        End Try

    End Function

    Public Function SelectDairy(ByVal parmToday As String) As ArrayList

        Dim ary As New ArrayList

        Dim iRowCount As Int32

        Try
            Dim strFlag As String

            Dim SQLstr As String

            SQLstr = "SELECT * FROM M_DAIRY "
            SQLstr &= " WHERE C_date = ?"

            cn = New OleDbConnection(CONNSTRING)

            cn.Open()

            'Create a new OleDbCommand to issue some SQL DML against the connected database...
            Dim dsCmd1 As New OleDbCommand(SQLstr, cn)
            AddParam(dsCmd1, parmToday)

            Dim MyDataReader As OleDbDataReader = dsCmd1.ExecuteReader

            If MyDataReader.Read = True Then
                ' Columns are read by ordinal from SELECT *, so this depends on the table's column
                ' order. With no entry for the date the list comes back empty, and on error
                ' Nothing is returned.
                ary.Add(MyDataReader(2))
                ary.Add(MyDataReader(3))
                ary.Add(MyDataReader(4))
            End If

            MyDataReader.Close()

            'Close the Connection...
            cn.Close()

            Return ary
        Catch ex As Exception
            'Dialog Output
            MessageBox.Show(ex.Message)

            Return Nothing
        Finally
            'Close the Connection...
            If cn IsNot Nothing Then
                cn.Close()
            End If
        End Try

    End Function

    Public Function DeleteDairy(ByVal parmToday As String) As Boolean

        Dim ary As New ArrayList

        Dim iRowCount As Int32

        Try
            Dim strFlag As String

            Dim SQLstr As String

            SQLstr = "SELECT * FROM M_DAIRY "
            SQLstr &= " WHERE C_date = ?"

            cn = New OleDbConnection(CONNSTRING)

            cn.Open()

            'Create a new OleDbCommand to issue some SQL DML against the connected database...
            Dim dsCmd1 As New OleDbCommand(SQLstr, cn)
            AddParam(dsCmd1, parmToday)

            Dim MyDataReader As OleDbDataReader = dsCmd1.ExecuteReader

            ' When there is no entry for the date, False is returned without deleting. Finally
            ' still closes the connection.
            If MyDataReader.Read = False Then
                Return False
            End If

            MyDataReader.Close()

            'Close the Connection...
            cn.Close()


            SQLstr = "DELETE FROM M_DAIRY "
            SQLstr &= " WHERE C_date = ?"

            cn = New OleDbConnection(CONNSTRING)

            cn.Open()

            'Create a new OleDbCommand to issue some SQL DML against the connected database...
            Dim dsCmd As New OleDbCommand(SQLstr, cn)
            AddParam(dsCmd, parmToday)

            iRowCount = dsCmd.ExecuteNonQuery()

            'Close the Connection...
            cn.Close()

            Return True
        Catch ex As Exception
            'Dialog Output
            MessageBox.Show(ex.Message)

            Return False
        Finally
            'Close the Connection...
            If cn IsNot Nothing Then
                cn.Close()
            End If
        End Try

    End Function

    Public Function InsertIncome(ByVal parmYear As String, ByVal parmMonth As String, ByVal parmAry As ArrayList) As Boolean

        Dim ary As New ArrayList

        Dim iRowCount As Int32

        Try
            Dim strFlag As String

            Dim SQLstr As String

            SQLstr = "INSERT  INTO M21(c2,c3,c4,c5,c6,c7,c8,c9,c10,c11,c12) "
            SQLstr &= "VALUES("
            SQLstr &= "?"
            SQLstr &= ",?"
            SQLstr &= ",?"
            SQLstr &= ",?"
            SQLstr &= ",?"
            SQLstr &= ",?"
            SQLstr &= ",?"
            SQLstr &= ",?"
            SQLstr &= ",?"
            SQLstr &= ",?"
            SQLstr &= ",?"
            SQLstr &= ")"

            Tran = Nothing

            'Instantiate a new OleDbConnection...
            cn = New OleDbConnection(CONNSTRING)

            'Open the connection...
            cn.Open()

            'Begin a new Transaction...
            Tran = cn.BeginTransaction()

            'Create a new OleDbCommand to issue some SQL DML against the connected database...
            Dim dsCmd As New OleDbCommand(SQLstr, cn)
            ' parmAry(0) to parmAry(10) fill c2 to c12 in order. This insert, the total lookup and
            ' the total write share one transaction.
            For i As Integer = 0 To 10
                AddParam(dsCmd, parmAry(i))
            Next

            dsCmd.Transaction = Tran

            'Execute the SQL DML...
            iRowCount = dsCmd.ExecuteNonQuery()

            SQLstr = "SELECT "

            ' Exactly one branch adds the SUM column, so parmMonth must be a two-digit "01" to
            ' "12". Any other value leaves the SELECT without a column, the query fails, and the
            ' whole transaction rolls back. MID(C7,6,2) takes the MM part of a "yyyy/MM/dd" text
            ' date.
            If parmMonth = "01" Then
                SQLstr &= " SUM(IIF(MID(M21.C7,6,2) = '01',M21.c6,0)) AS S1"
            End If

            If parmMonth = "02" Then
                SQLstr &= "SUM(IIF(MID(M21.C7,6,2) = '02',M21.c6,0)) AS S2"
            End If

            If parmMonth = "03" Then
                SQLstr &= "SUM(IIF(MID(M21.C7,6,2) = '03',M21.c6,0)) AS S3"
            End If

            If parmMonth = "04" Then
                SQLstr &= "SUM(IIF(MID(M21.C7,6,2) = '04',M21.c6,0)) AS S4"
            End If

            If parmMonth = "05" Then
                SQLstr &= "SUM(IIF(MID(M21.C7,6,2) = '05',M21.c6,0)) AS S5"
            End If

            If parmMonth = "06" Then
                SQLstr &= "SUM(IIF(MID(M21.C7,6,2) = '06',M21.c6,0)) AS S6"
            End If

            If parmMonth = "07" Then
                SQLstr &= "SUM(IIF(MID(M21.C7,6,2) = '07',M21.c6,0)) AS S7"
            End If

            If parmMonth = "08" Then
                SQLstr &= "SUM(IIF(MID(M21.C7,6,2) = '08',M21.c6,0)) AS S8"
            End If

            If parmMonth = "09" Then
                SQLstr &= "SUM(IIF(MID(M21.C7,6,2) = '09',M21.c6,0)) AS S9"
            End If

            If parmMonth = "10" Then
                SQLstr &= "SUM(IIF(MID(M21.C7,6,2) = '10',M21.c6,0)) AS S10"
            End If

            If parmMonth = "11" Then
                SQLstr &= "SUM(IIF(MID(M21.C7,6,2) = '11',M21.c6,0)) AS S11"
            End If

            If parmMonth = "12" Then
                SQLstr &= "SUM(IIF(MID(M21.C7,6,2) = '12',M21.c6,0)) AS S12 "
            End If

            SQLstr &= " FROM M21,M3 "
            ' Only c6 amounts whose c2 matches an M3 row with c20 = '20' are summed.
            SQLstr &= " WHERE M21.c2 = M3.c1 AND M3.c20 = '20' "
            ' C7 is compared as text, so the half-open range [year/01/01, next year/01/01) works
            ' only for zero-padded "yyyy/MM/dd" values. CInt throws if parmYear is not numeric.
            SQLstr &= " AND M21.c7 >= ?"
            SQLstr &= " AND M21.c7 < ?"

            'Create a new OleDbCommand to issue some SQL DML against the connected database...
            dsCmd = New OleDbCommand(SQLstr, cn)
            AddParam(dsCmd, parmYear & "/01/01")
            AddParam(dsCmd, CStr(CInt(parmYear) + 1) & "/01/01")

            'Inject the command into the transaction...
            dsCmd.Transaction = Tran

            Dim myreader As OleDbDataReader = dsCmd.ExecuteReader

            Dim iCount As Int32

            ' The aggregate query returns a single row, so the loop runs once and ary(0) holds the
            ' month total.
            Do While myreader.Read

                ary.Add(myreader(iCount))
                iCount = iCount + 1

            Loop

            myreader.Close()

            SQLstr = "SELECT * FROM M21 "
            ' The row with c2 = 1 holds the monthly total. MID(C7,1,7) is its "yyyy/MM" part.
            SQLstr &= " WHERE M21.c2 = 1"
            SQLstr &= " AND MID(M21.C7,1,7) = ?"
            Dim dsCmd2 As New OleDbCommand(SQLstr, cn)
            AddParam(dsCmd2, parmYear & "/" & parmMonth)

            dsCmd2.Transaction = Tran

            Dim MyDataReader As OleDbDataReader = dsCmd2.ExecuteReader

            If MyDataReader.Read = True Then
                strFlag = "UPDATE"
            Else
                strFlag = "INSERT"
            End If

            MyDataReader.Close()

            ' At most one total row per month is kept: an existing one is overwritten, otherwise
            ' one is created.
            If strFlag = "UPDATE" Then
                SQLstr = " UPDATE M21 SET c2 = 1 "
                SQLstr &= ",c6 = ?"
                SQLstr &= " WHERE M21.c2 = 1"
                SQLstr &= " AND MID(M21.C7,1,7) = ?"

                'Create a new OleDbCommand to issue some SQL DML against the connected database...
                dsCmd = New OleDbCommand(SQLstr, cn)
                AddParam(dsCmd, ary(0))
                AddParam(dsCmd, parmYear & "/" & parmMonth)

                'Inject the command into the transaction...
                dsCmd.Transaction = Tran

                'Execute the SQL DML...

                iRowCount = dsCmd.ExecuteNonQuery()
            ElseIf strFlag = "INSERT" Then
                SQLstr = " INSERT INTO  M21(c2,c7,c6) "
                SQLstr &= "VALUES (1,?,?)"

                'Create a new OleDbCommand to issue some SQL DML against the connected database...
                dsCmd = New OleDbCommand(SQLstr, cn)
                ' The total row is dated the first of the month so the "yyyy/MM" lookup above
                ' finds it next time.
                AddParam(dsCmd, parmYear & "/" & parmMonth & "/01")
                AddParam(dsCmd, ary(0))

                'Inject the command into the transaction...
                dsCmd.Transaction = Tran

                'Execute the SQL DML...

                iRowCount = dsCmd.ExecuteNonQuery()
            End If


            'Commit the transaction...
            Tran.Commit()
            Tran = Nothing

            'Close the Connection...
            cn.Close()

            Return True

        Catch ex As Exception
            'Dialog Output
            MessageBox.Show(ex.Message)

            'We have an error, so "roll-back" the transaction...
            If Tran IsNot Nothing Then
                Tran.Rollback()
            End If

            'Close the Connection...
            cn.Close()

            Return False

        End Try

    End Function

    Public Function InsertPerson(ByVal parmAry As ArrayList) As Boolean

        Dim ary As ArrayList = parmAry

        Dim SQLstr As String

        Dim iRowCount As Int32

        Try

            SQLstr = "INSERT  INTO M4(kubun,name,relation,birthdate,age,tel,email,postcode,addr,disporder) "
            ' kubun is fixed to 'F' here and to 'V' in InsertVender, so callers cannot choose it.
            SQLstr &= "VALUES('F',"
            SQLstr &= "?"
            SQLstr &= ",?"
            SQLstr &= ",?"
            SQLstr &= ",?"
            SQLstr &= ",?"
            SQLstr &= ",?"
            SQLstr &= ",?"
            SQLstr &= ",?"
            SQLstr &= ",?"
            SQLstr &= ")"

            'Instantiate a new OleDbConnection...
            cn = New OleDbConnection(CONNSTRING)

            'Open the connection...
            cn.Open()

            'Create a new OleDbCommand to issue some SQL DML against the connected database...
            Dim dsCmd As New OleDbCommand(SQLstr, cn)
            ' ary(0) to ary(8) fill name through disporder in the column order above.
            For i As Integer = 0 To 8
                AddParam(dsCmd, ary(i))
            Next

            'Execute the SQL DML...
            iRowCount = dsCmd.ExecuteNonQuery()

            'Close the Connection...
            cn.Close()

            Return True

        Catch ex As Exception
            'Dialog Output
            MessageBox.Show(ex.Message)

            'Close the Connection...
            cn.Close()

            Return False

        End Try

    End Function

    Public Function InsertVender(ByVal parmAry As ArrayList) As Boolean

        Dim ary As ArrayList = parmAry

        Dim SQLstr As String

        Dim iRowCount As Int32

        Try

            SQLstr = "INSERT  INTO M4(kubun,name,relation,tel,fax,email,postcode,addr,disporder) "
            SQLstr &= "VALUES('V',"
            SQLstr &= "?"
            SQLstr &= ",?"
            SQLstr &= ",?"
            SQLstr &= ",?"
            SQLstr &= ",?"
            SQLstr &= ",?"
            SQLstr &= ",?"
            SQLstr &= ",?"
            SQLstr &= ")"

            'Instantiate a new OleDbConnection...
            cn = New OleDbConnection(CONNSTRING)

            'Open the connection...
            cn.Open()

            'Create a new OleDbCommand to issue some SQL DML against the connected database...
            Dim dsCmd As New OleDbCommand(SQLstr, cn)
            ' ary(0) to ary(7) fill name, relation, tel, fax, email, postcode, addr and disporder.
            ' This layout differs from InsertPerson's.
            For i As Integer = 0 To 7
                AddParam(dsCmd, ary(i))
            Next

            'Execute the SQL DML...
            iRowCount = dsCmd.ExecuteNonQuery()

            'Close the Connection...
            cn.Close()

            Return True

        Catch ex As Exception
            'Dialog Output
            MessageBox.Show(ex.Message)

            'Close the Connection...
            cn.Close()

            Return False

        End Try

    End Function

End Class
