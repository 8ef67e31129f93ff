' Stand-in for the Musashi.RprtNET report printing library, which cannot be had here.
' PrintControl keeps what the program sets on a page (its fields and the cells of its table)
' and draws it plainly: the layout's name as a heading, each field as "name value", and the
' table's cells as a grid of text. The .rpr layouts are the library's own format: none are read.
Namespace Global.Musashi.RprtNET

    Public Class PrintControl
        Inherits System.ComponentModel.Component

        Private strLayout As String = ""
        Private ReadOnly lstFields As New List(Of KeyValuePair(Of String, String))
        Private ReadOnly dicCells As New Dictionary(Of String, SortedDictionary(Of Integer, SortedDictionary(Of Integer, String)))

        ''' <summary>Starts a fresh page for the layout; what was set before is forgotten.</summary>
        Public Sub OpenFile(ByVal path As String)
            strLayout = System.IO.Path.GetFileNameWithoutExtension(path.Replace("\", "/"))
            lstFields.Clear()
            dicCells.Clear()
        End Sub

        Public Sub SetText(ByVal field As String, ByVal value As String)
            For i As Integer = 0 To lstFields.Count - 1
                If lstFields(i).Key = field Then
                    lstFields(i) = New KeyValuePair(Of String, String)(field, value)
                    Return
                End If
            Next
            lstFields.Add(New KeyValuePair(Of String, String)(field, value))
        End Sub

        Public Sub SetTableCellText(ByVal table As String, ByVal row As Integer, ByVal column As Integer, ByVal value As String)
            If Not dicCells.ContainsKey(table) Then
                dicCells(table) = New SortedDictionary(Of Integer, SortedDictionary(Of Integer, String))
            End If
            If Not dicCells(table).ContainsKey(row) Then
                dicCells(table)(row) = New SortedDictionary(Of Integer, String)
            End If
            dicCells(table)(row)(column) = value
        End Sub

        ''' <summary>Lays the page out in points (an A4 sheet is 595 wide): Mono's printer places text
        ''' in points whatever the page unit, so lines and text only meet, and text drawn into a cell
        ''' only reaches the paper, when the page unit is the point.</summary>
        Public Sub PrintPage(ByVal g As Graphics)
            g.PageUnit = GraphicsUnit.Point
            Dim y As Single = 40
            Using fntHead As New Font(FontFamily.GenericSansSerif, 14, FontStyle.Bold), fnt As New Font(FontFamily.GenericSansSerif, 8)
                g.DrawString(strLayout, fntHead, Brushes.Black, 40, y)
                y += fntHead.GetHeight(g) + 10
                For Each kv As KeyValuePair(Of String, String) In lstFields
                    g.DrawString(kv.Key & " " & kv.Value, fnt, Brushes.Black, 40, y)
                    y += fnt.GetHeight(g) + 2
                Next
                Dim rowHeight As Single = fnt.GetHeight(g) + 4
                For Each table As KeyValuePair(Of String, SortedDictionary(Of Integer, SortedDictionary(Of Integer, String))) In dicCells
                    y += 10
                    Dim lastColumn As Integer = 0
                    Dim widest As Single = 0
                    For Each r As SortedDictionary(Of Integer, String) In table.Value.Values
                        lastColumn = Math.Max(lastColumn, r.Keys.Max())
                        For Each text As String In r.Values
                            widest = Math.Max(widest, g.MeasureString(text, fnt).Width)
                        Next
                    Next
                    Dim cellWidth As Single = 515.0F / (lastColumn + 1)
                    ' The cells' type shrinks, down to 5 points, until the widest text fits its cell.
                    Using fntCell As New Font(fnt.FontFamily, Math.Max(5.0F, fnt.Size * Math.Min(1.0F, cellWidth / (widest + 6))))
                        For Each r As KeyValuePair(Of Integer, SortedDictionary(Of Integer, String)) In table.Value
                            For Each c As KeyValuePair(Of Integer, String) In r.Value
                                Dim rect As New RectangleF(40 + c.Key * cellWidth, y, cellWidth, rowHeight)
                                g.DrawRectangle(Pens.Gray, rect.X, rect.Y, rect.Width, rect.Height)
                                g.DrawString(c.Value, fntCell, Brushes.Black, rect)
                            Next
                            y += rowHeight
                        Next
                    End Using
                Next
            End Using
        End Sub

    End Class

End Namespace
