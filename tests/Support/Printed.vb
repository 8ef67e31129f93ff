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
End Class
