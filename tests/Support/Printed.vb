Imports System.Drawing.Printing
Imports System.Reflection

''' <summary>
''' Records, page by page, what a form's PrintControl holds when the page is drawn: the layout,
''' each field as "name=value" and each table cell as "[row,column]=value", one per line.
''' </summary>
Public Class Printed
    Public ReadOnly Property Pages As New List(Of String)

    Public Sub New(ByVal document As PrintDocument, ByVal control As Object)
        ' Added after the form's own PrintPage handler, so it sees the page as the form left it.
        AddHandler document.PrintPage, Sub(s, e) Pages.Add(Describe(control))
    End Sub

    Private Shared Function Describe(ByVal control As Object) As String
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim t As Type = control.GetType()
        Dim text As New Text.StringBuilder(CStr(t.GetField("strLayout", flags).GetValue(control)) & vbLf)
        For Each kv As KeyValuePair(Of String, String) In CType(t.GetField("lstFields", flags).GetValue(control), IEnumerable)
            text.Append(kv.Key & "=" & kv.Value & vbLf)
        Next
        For Each table As Object In CType(t.GetField("dicCells", flags).GetValue(control), IEnumerable)
            For Each row As KeyValuePair(Of Integer, SortedDictionary(Of Integer, String)) In CType(table.Value, IEnumerable)
                For Each cell As KeyValuePair(Of Integer, String) In row.Value
                    text.Append("[" & row.Key & "," & cell.Key & "]=" & cell.Value & vbLf)
                Next
            Next
        Next
        Return text.ToString()
    End Function

    ''' <summary>
    ''' Runs print and returns the text, read with pdftotext, of what reached the default printer:
    ''' the PDF that cups-pdf writes to ~/PDF. Fails unless exactly one job reaches it.
    ''' </summary>
    Public Shared Function OnPaper(ByVal print As Action) As String
        Dim folder As String = IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        Dim pdfs As Func(Of String()) = Function() If(IO.Directory.Exists(folder), IO.Directory.GetFiles(folder, "*.pdf"), {})
        Drain()
        Dim before As New HashSet(Of String)(pdfs())
        print()
        Drain()
        Dim made As String() = pdfs().Where(Function(f) Not before.Contains(f)).ToArray()
        Assert.True(made.Length = 1, made.Length & " print jobs reached the printer")
        Return Shell("pdftotext", "-layout """ & made(0) & """ -")
    End Function

    ''' <summary>Waits until the spooler holds no job, so each job's PDF is written.</summary>
    Private Shared Sub Drain()
        For i As Integer = 1 To 120
            Threading.Thread.Sleep(250)
            If Shell("lpstat", "-o").Trim() = "" Then Return
        Next
        Throw New TimeoutException("the print queue does not drain")
    End Sub

    ''' <summary>
    ''' For each row of the table on a page image that the preview drew, top to bottom, how many
    ''' pixel rows hold black (its text): the rows lie between the table's borders, gray lines
    ''' across most of the page, which may be more than one pixel row thick.
    ''' </summary>
    Public Shared Function TableRowInk(ByVal page As Bitmap) As List(Of Integer)
        Dim rows As New List(Of Integer)
        Dim ink As Integer = 0, height As Integer = -1
        For y As Integer = 0 To page.Height - 1
            Dim inked As Integer = 0
            Dim black As Boolean = False
            For x As Integer = 0 To page.Width - 1
                Dim c As Color = page.GetPixel(x, y)
                If c.R < 230 Then inked += 1
                If c.R < 100 AndAlso c.G < 100 AndAlso c.B < 100 Then black = True
            Next
            If inked > page.Width * 0.7 Then
                If height > 2 Then rows.Add(ink)
                ink = 0
                height = 0
            ElseIf height >= 0 Then
                height += 1
                If black Then ink += 1
            End If
        Next
        Return rows
    End Function

    Private Shared Function Shell(ByVal program As String, ByVal arguments As String) As String
        Dim start As New ProcessStartInfo(program, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8}
        Using p As Process = Process.Start(start)
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output
        End Using
    End Function
End Class
