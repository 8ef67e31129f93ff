' Stand-in for the online household-book service that the program reaches through the setting
' OnlineServiceUrl: list.php, listDel.php, upmaster.php, upuser.php and upuseramount.php,
' answered on 127.0.0.1.
' Usage: OnlineService.exe <port> <folder>. Its state is kept in plain files in <folder>:
'   accounts.csv         e-mail,password (one account a line; written by a person or a test)
'   entries/<e-mail>.csv id,buyer,category,item,unit,count,price,vendor,account,comment,date
'                        (the account's pending entries, UTF-8, no header line; written by a
'                        person or a test; list.php sends them as Shift_JIS, listDel.php removes)
'   master.csv           account,tab,id,name (written by upmaster.php)
'   users.csv            account,member id,e-mail,password,name (written by upuser.php)
'   amounts.csv          account,member id,amount (written by upuseramount.php)
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Web

Module OnlineService

    Private strDir As String

    Sub Main(ByVal args As String())
        strDir = args(1)
        Dim strBase As String = "http://" & IPAddress.Loopback.ToString() & ":" & args(0) & "/"
        Dim listener As New HttpListener
        listener.Prefixes.Add(strBase)
        listener.Start()
        Console.WriteLine("Listening on " & strBase & "w/ws/")
        While True
            Dim ctx As HttpListenerContext = listener.GetContext()
            Try
                Answer(ctx)
            Catch ex As Exception
                Console.WriteLine(ex.ToString())
            End Try
            ctx.Response.Close()
        End While
    End Sub

    Private Sub Answer(ByVal ctx As HttpListenerContext)
        Dim req As HttpListenerRequest = ctx.Request
        Dim prm As Specialized.NameValueCollection = req.QueryString
        If req.HttpMethod = "POST" Then
            Using sr As New StreamReader(req.InputStream)
                prm = HttpUtility.ParseQueryString(sr.ReadToEnd(), Encoding.UTF8)
            End Using
        End If

        Dim strPage As String = Path.GetFileName(req.Url.AbsolutePath)
        Dim status As Integer = 200
        Dim body As Byte()
        Select Case strPage
            Case "list.php"
                ' Wrong credentials are refused with 403: the program's download then fails and
                ' lists nothing.
                If CheckAccount(prm("a"), prm("b")) Then
                    body = Encoding.GetEncoding(932).GetBytes(ReadEntries(prm("a")))
                Else
                    status = 403
                    body = Encoding.UTF8.GetBytes("NG")
                End If
            Case "listDel.php"
                If CheckAccount(prm("a"), prm("b")) AndAlso DeleteEntry(prm("a"), prm("sk")) Then
                    body = Encoding.UTF8.GetBytes(vbLf & "OK")
                Else
                    body = Encoding.UTF8.GetBytes(vbLf & "NG")
                End If
            Case "upmaster.php"
                If CheckAccount(prm("userid"), prm("userpass")) Then
                    RecordMaster(prm("userid"), prm("dlt"), prm("tab"), prm("id"), prm("name"))
                    body = Encoding.UTF8.GetBytes("OK")
                Else
                    body = Encoding.UTF8.GetBytes("NG")
                End If
            Case "upuser.php"
                If CheckAccount(prm("a"), prm("b")) Then
                    body = Encoding.UTF8.GetBytes(RecordUser(prm("a"), prm("s"), prm("e"), prm("w"), prm("n")))
                Else
                    body = Encoding.UTF8.GetBytes(vbLf & "NG")
                End If
            Case "upuseramount.php"
                If CheckAccount(prm("a"), prm("b")) Then
                    File.AppendAllText(Path.Combine(strDir, "amounts.csv"), prm("a") & "," & prm("s") & "," & prm("m") & vbLf)
                    body = Encoding.UTF8.GetBytes(vbLf & "OK")
                Else
                    body = Encoding.UTF8.GetBytes(vbLf & "NG")
                End If
            Case Else
                status = 404
                body = New Byte() {}
        End Select
        Console.WriteLine(req.HttpMethod & " " & strPage & " " & status)

        ctx.Response.StatusCode = status
        ctx.Response.ContentType = "text/plain"
        ctx.Response.ContentLength64 = body.Length
        ctx.Response.OutputStream.Write(body, 0, body.Length)
    End Sub

    Private Function CheckAccount(ByVal email As String, ByVal pass As String) As Boolean
        Dim f As String = Path.Combine(strDir, "accounts.csv")
        If email = "" OrElse Not File.Exists(f) Then
            Return False
        End If
        For Each line As String In File.ReadAllLines(f)
            Dim c As String() = line.Split(New Char() {","c}, 2)
            If c.Length = 2 AndAlso c(0).Trim() = email AndAlso c(1).Trim() = pass Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Function EntryFile(ByVal email As String) As String
        Return Path.Combine(strDir, "entries", email & ".csv")
    End Function

    Private Function ReadEntries(ByVal email As String) As String
        If Not File.Exists(EntryFile(email)) Then
            Return ""
        End If
        Return File.ReadAllText(EntryFile(email))
    End Function

    ' Removes the entry whose id (first column) is sk; answers False when there is none.
    Private Function DeleteEntry(ByVal email As String, ByVal sk As String) As Boolean
        If Not File.Exists(EntryFile(email)) Then
            Return False
        End If
        Dim lines As New List(Of String)(File.ReadAllLines(EntryFile(email)))
        Dim n As Integer = lines.RemoveAll(Function(l) l.Split(","c)(0).Trim(" "c, """"c) = sk)
        File.WriteAllLines(EntryFile(email), lines)
        Return n > 0
    End Function

    ' dlt = "del" comes with the first slot of a sync and replaces the table's items; otherwise
    ' the item with the same id is replaced.
    Private Sub RecordMaster(ByVal account As String, ByVal dlt As String, ByVal tab As String, ByVal id As String, ByVal name As String)
        Dim f As String = Path.Combine(strDir, "master.csv")
        Dim lines As New List(Of String)
        If File.Exists(f) Then
            lines.AddRange(File.ReadAllLines(f))
        End If
        Dim key As String = account & "," & tab & ","
        lines.RemoveAll(Function(l) l.StartsWith(key) AndAlso (dlt = "del" OrElse l.StartsWith(key & id & ",")))
        lines.Add(key & id & "," & name)
        File.WriteAllLines(f, lines)
    End Sub

    ' A member is keyed by account and member id; an e-mail held by any other member is refused.
    Private Function RecordUser(ByVal account As String, ByVal id As String, ByVal email As String, ByVal pass As String, ByVal name As String) As String
        Dim f As String = Path.Combine(strDir, "users.csv")
        Dim lines As New List(Of String)
        If File.Exists(f) Then
            lines.AddRange(File.ReadAllLines(f))
        End If
        Dim key As String = account & "," & id & ","
        For Each line As String In lines
            Dim c As String() = line.Split(","c)
            If Not line.StartsWith(key) AndAlso c.Length > 2 AndAlso String.Equals(c(2), email, StringComparison.OrdinalIgnoreCase) Then
                Return vbLf & "SAMEID"
            End If
        Next
        lines.RemoveAll(Function(l) l.StartsWith(key))
        lines.Add(key & email & "," & pass & "," & name)
        File.WriteAllLines(f, lines)
        Return vbLf & "OK"
    End Function

End Module
