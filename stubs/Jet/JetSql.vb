' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0), which does not exist here: the
' program's OleDb calls are handed to SQLite through Mono.Data.Sqlite. This is the translator
' from the Access SQL the program sends to SQLite SQL that means what it meant under Jet. Each
' rule is one function. String literals are set aside first, so no rule touches their text.
' TRUE/FALSE need no rule: SQLite (3.23 and later) reads them as 1 and 0. Text compares without
' regard to case because the schemas declare text columns COLLATE NOCASE.
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetSql

        Private Const Mark As Char = ChrW(1)

        Public Shared Function ToSqlite(ByVal sql As String) As String
            Dim literals As New List(Of String)
            Dim s As String = HideLiterals(sql, literals)
            s = NamedParameters(s)
            s = DeleteStar(s)
            s = IifToCase(s)
            s = IsNullToIsNull(s)
            s = MidToSubstr(s)
            s = TopToLimit(s)
            s = EachUnionMember(s, AddressOf OrderByBeforeUnion)
            s = EachUnionMember(s, AddressOf AliasesInSelectList)
            Return ShowLiterals(s, literals)
        End Function

        ' 'text' (with '' inside) becomes Mark n Mark, n being its place in literals.
        Private Shared Function HideLiterals(ByVal sql As String, ByVal literals As List(Of String)) As String
            Dim result As New StringBuilder
            Dim i As Integer = 0
            Do While i < sql.Length
                If sql(i) = "'"c Then
                    Dim endAt As Integer = i + 1
                    Do While endAt < sql.Length
                        If sql(endAt) = "'"c Then
                            If endAt + 1 < sql.Length AndAlso sql(endAt + 1) = "'"c Then
                                endAt += 1
                            Else
                                Exit Do
                            End If
                        End If
                        endAt += 1
                    Loop
                    literals.Add(sql.Substring(i, Math.Min(endAt + 1, sql.Length) - i))
                    result.Append(Mark).Append(literals.Count - 1).Append(Mark)
                    i = endAt + 1
                Else
                    result.Append(sql(i))
                    i += 1
                End If
            Loop
            Return result.ToString()
        End Function

        Private Shared Function ShowLiterals(ByVal s As String, ByVal literals As List(Of String)) As String
            Return Regex.Replace(s, Mark & "(\d+)" & Mark, Function(m) literals(CInt(m.Groups(1).Value)))
        End Function

        ' Jet takes a name written in the SQL (where id =@id) as a parameter bound by position.
        Private Shared Function NamedParameters(ByVal s As String) As String
            Return Regex.Replace(s, "@\w+", "?")
        End Function

        ' DELETE * FROM t → DELETE FROM t
        Private Shared Function DeleteStar(ByVal s As String) As String
            Return Regex.Replace(s, "\bDELETE\s+\*\s*FROM\b", "DELETE FROM", RegexOptions.IgnoreCase)
        End Function

        ' IIF(a,b,c) → (CASE WHEN (a) THEN b ELSE c END). As in Jet, a number as condition is true
        ' when it is not 0, and NULL is false.
        Private Shared Function IifToCase(ByVal s As String) As String
            Return RewriteCalls(s, "IIF", Function(args) "(CASE WHEN (" & args(0) & ") THEN " & args(1) & " ELSE " & args(2) & " END)")
        End Function

        ' ISNULL(x) → ((x) IS NULL)
        Private Shared Function IsNullToIsNull(ByVal s As String) As String
            Return RewriteCalls(s, "ISNULL", Function(args) "((" & args(0) & ") IS NULL)")
        End Function

        ' MID(x,start,length) → substr(x,start,length): same arguments, both count from 1.
        Private Shared Function MidToSubstr(ByVal s As String) As String
            Return Regex.Replace(s, "\bMID\s*\(", "substr(", RegexOptions.IgnoreCase)
        End Function

        ' SELECT TOP n ... → SELECT ... LIMIT n. The program also writes "top 3," with a comma,
        ' which Jet accepts. Jet's TOP also returns rows tied with the last one; the one such query
        ' reads DAMI, which holds exactly 3 rows.
        Private Shared Function TopToLimit(ByVal s As String) As String
            Dim top As Match = Regex.Match(s, "^\s*SELECT\s+TOP\s+(\d+)\s*,?", RegexOptions.IgnoreCase)
            If Not top.Success Then Return s
            Return "SELECT " & s.Substring(top.Length) & " LIMIT " & top.Groups(1).Value
        End Function

        ' Jet accepts an ORDER BY in a member before UNION; SQLite only after the last member.
        ' It does not decide the order of a UNION, so it is dropped.
        Private Shared Function OrderByBeforeUnion(ByVal member As String, ByVal isLast As Boolean) As String
            If isLast Then Return member
            Dim orderBy As Match = TopLevel(member, "\bORDER\s+BY\b").FirstOrDefault()
            If orderBy Is Nothing Then Return member
            Return member.Substring(0, orderBy.Index) & " "
        End Function

        ' Jet lets a select expression use the alias of an earlier one (SELECT (...) AS ttl1,
        ' IIF(ISNULL(ttl1),0,ttl1) ...); SQLite does not. The query becomes a derived table that
        ' holds the other expressions, and the expressions using an alias are computed over it:
        ' SELECT a, x AS t, f(t) FROM ... → SELECT a, t, f(t) FROM (SELECT a, x AS t FROM ...).
        ' The aliased subqueries are not copied, so each "?" stays once and in its place; the
        ' expressions that use an alias hold no "?" in the program's SQL.
        Private Shared Function AliasesInSelectList(ByVal member As String, ByVal isLast As Boolean) As String
            Dim head As Match = Regex.Match(member, "^\s*SELECT\s+", RegexOptions.IgnoreCase)
            If Not head.Success Then Return member
            Dim from As Match = TopLevel(member, "\bFROM\b").FirstOrDefault()
            If from Is Nothing Then Return member
            Dim items As List(Of String) = SplitTopLevel(member.Substring(head.Length, from.Index - head.Length))
            Dim aliases As New List(Of String)
            For Each item As String In items
                Dim named As Match = Regex.Match(item, "\sAS\s+(\w+)\s*$", RegexOptions.IgnoreCase)
                aliases.Add(If(named.Success, named.Groups(1).Value, Nothing))
            Next
            Dim usesAlias As Func(Of String, Boolean) =
                Function(item) aliases.Any(Function(name) name IsNot Nothing AndAlso
                    Regex.IsMatch(Regex.Replace(item, "\sAS\s+\w+\s*$", "", RegexOptions.IgnoreCase), "(?<![.\w])" & name & "\b", RegexOptions.IgnoreCase))
            If Not items.Any(usesAlias) Then Return member

            Dim inner As New List(Of String)
            Dim outer As New List(Of String)
            For i As Integer = 0 To items.Count - 1
                If usesAlias(items(i)) Then
                    outer.Add(items(i))
                ElseIf aliases(i) IsNot Nothing Then
                    inner.Add(items(i))
                    outer.Add(aliases(i))
                Else
                    Dim column As Match = Regex.Match(items(i), "^\s*(\w+\.)?(\w+)\s*$")
                    Dim name As String = If(column.Success, column.Groups(2).Value, "Expr" & (1000 + i))
                    inner.Add(items(i) & " AS " & name)
                    outer.Add(name)
                End If
            Next
            Return " SELECT " & String.Join(",", outer) & " FROM (SELECT " & String.Join(",", inner) & " " & member.Substring(from.Index) & ") "
        End Function

        ' Applies a rule to each member of a UNION (or to the whole statement when there is none).
        Private Shared Function EachUnionMember(ByVal s As String, ByVal rule As Func(Of String, Boolean, String)) As String
            Dim unions As List(Of Match) = TopLevel(s, "\bUNION(\s+ALL)?\b")
            Dim result As New StringBuilder
            Dim startAt As Integer = 0
            For Each union As Match In unions
                result.Append(rule(s.Substring(startAt, union.Index - startAt), False)).Append(union.Value)
                startAt = union.Index + union.Length
            Next
            Return result.Append(rule(s.Substring(startAt), True)).ToString()
        End Function

        ' Rewrites each call name(arg, ...) with rewrite(args), the innermost (last) first, so that
        ' the arguments it gets are already rewritten.
        Private Shared Function RewriteCalls(ByVal s As String, ByVal name As String, ByVal rewrite As Func(Of List(Of String), String)) As String
            Dim pattern As New Regex("\b" & name & "\s*\(", RegexOptions.IgnoreCase)
            Do
                Dim calls As MatchCollection = pattern.Matches(s)
                If calls.Count = 0 Then Return s
                Dim found As Match = calls(calls.Count - 1)
                Dim openAt As Integer = found.Index + found.Length - 1
                Dim closeAt As Integer = ClosingParen(s, openAt)
                Dim args As List(Of String) = SplitTopLevel(s.Substring(openAt + 1, closeAt - openAt - 1))
                s = s.Substring(0, found.Index) & rewrite(args) & s.Substring(closeAt + 1)
            Loop
        End Function

        Private Shared Function ClosingParen(ByVal s As String, ByVal openAt As Integer) As Integer
            Dim depth As Integer = 0
            For i As Integer = openAt To s.Length - 1
                If s(i) = "("c Then depth += 1
                If s(i) = ")"c Then depth -= 1
                If depth = 0 Then Return i
            Next
            Throw New InvalidOperationException("構文エラー: 括弧が閉じていません。" & s)
        End Function

        ' Splits at the commas that are not inside parentheses.
        Private Shared Function SplitTopLevel(ByVal s As String) As List(Of String)
            Dim parts As New List(Of String)
            Dim depth As Integer = 0
            Dim startAt As Integer = 0
            For i As Integer = 0 To s.Length - 1
                If s(i) = "("c Then depth += 1
                If s(i) = ")"c Then depth -= 1
                If s(i) = ","c AndAlso depth = 0 Then
                    parts.Add(s.Substring(startAt, i - startAt))
                    startAt = i + 1
                End If
            Next
            parts.Add(s.Substring(startAt))
            Return parts
        End Function

        ' The matches of pattern that are not inside parentheses.
        Private Shared Function TopLevel(ByVal s As String, ByVal pattern As String) As List(Of Match)
            Dim found As New List(Of Match)
            For Each m As Match In Regex.Matches(s, pattern, RegexOptions.IgnoreCase)
                Dim depth As Integer = 0
                For i As Integer = 0 To m.Index - 1
                    If s(i) = "("c Then depth += 1
                    If s(i) = ")"c Then depth -= 1
                Next
                If depth = 0 Then found.Add(m)
            Next
            Return found
        End Function

    End Class

End Namespace
