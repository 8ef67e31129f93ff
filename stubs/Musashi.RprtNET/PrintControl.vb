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

        ''' <summary>Lays the page out in points (an A4 sheet is 595 wide). Mono places text in the
        ''' device's own unit whatever the page unit: a point on the printer, a pixel on the bitmap
        ''' that its print preview draws (the only one of the two whose clip it knows). So the page
        ''' unit is the point on the printer, and the pixel scaled to points on the preview, and
        ''' lines and text meet on both. The Graphics is left as it was handed in, so a page
        ''' drawn twice is the same page.</summary>
        Public Sub PrintPage(ByVal g As Graphics)
            Dim state As Drawing2D.GraphicsState = g.Save()
            g.PageUnit = GraphicsUnit.Point
            If Not g.VisibleClipBounds.IsEmpty Then
                g.PageUnit = GraphicsUnit.Pixel
                g.ScaleTransform(g.DpiX / 72, g.DpiY / 72)
            End If
            Dim y As Single = 40
            Using fntHead As New Font(FontFamily.GenericSansSerif, 14, FontStyle.Bold), fnt As New Font(FontFamily.GenericSansSerif, 8)
                g.DrawString(strLayout, fntHead, Brushes.Black, 40, y)
                y += fntHead.GetHeight(72) + 10
                For Each kv As KeyValuePair(Of String, String) In lstFields
                    g.DrawString(kv.Key & " " & kv.Value, fnt, Brushes.Black, 40, y)
                    y += fnt.GetHeight(72) + 2
                Next
                For Each table As KeyValuePair(Of String, SortedDictionary(Of Integer, SortedDictionary(Of Integer, String))) In dicCells
                    y += 10
                    Dim cellWidth As Single = 515.0F / (table.Value.Values.Max(Function(r) r.Keys.Max()) + 1)
                    ' The cells' type shrinks, half a point at a time down to 5 points, until the widest
                    ' text fits its cell; text still wider is broken into lines, and a row is as high as
                    ' its most lines.
                    Dim size As Single = fnt.Size
                    Do While size > 5
                        Using fntTry As New Font(fnt.FontFamily, size)
                            If Widest(g, table.Value, fntTry) <= cellWidth - 2 Then Exit Do
                        End Using
                        size -= 0.5F
                    Loop
                    Using fntCell As New Font(fnt.FontFamily, size)
                        Dim lineHeight As Single = fntCell.GetHeight(72) + 2
                        For Each r As KeyValuePair(Of Integer, SortedDictionary(Of Integer, String)) In table.Value
                            Dim lines As New Dictionary(Of Integer, List(Of String))
                            For Each c As KeyValuePair(Of Integer, String) In r.Value
                                lines(c.Key) = Wrap(g, c.Value, fntCell, cellWidth - 2)
                            Next
                            Dim rowHeight As Single = lines.Values.Max(Function(l) l.Count) * lineHeight + 2
                            For Each c As KeyValuePair(Of Integer, List(Of String)) In lines
                                Dim x As Single = 40 + c.Key * cellWidth
                                g.DrawRectangle(Pens.Gray, x, y, cellWidth, rowHeight)
                                For i As Integer = 0 To c.Value.Count - 1
                                    g.DrawString(c.Value(i), fntCell, Brushes.Black, x + 1, y + 1 + i * lineHeight)
                                Next
                            Next
                            y += rowHeight
                        Next
                    End Using
                Next
            End Using
            g.Restore(state)
        End Sub

        ''' <summary>The width of the widest text of a table's cells in the font.</summary>
        Private Shared Function Widest(ByVal g As Graphics, ByVal rows As SortedDictionary(Of Integer, SortedDictionary(Of Integer, String)), ByVal fnt As Font) As Single
            Return rows.Values.SelectMany(Function(r) r.Values).Max(Function(text) g.MeasureString(text, fnt).Width)
        End Function

        ''' <summary>Breaks text into lines no wider than width, a character at a time (Japanese has no spaces).</summary>
        Private Shared Function Wrap(ByVal g As Graphics, ByVal text As String, ByVal fnt As Font, ByVal width As Single) As List(Of String)
            Dim lines As New List(Of String) From {""}
            For Each ch As Char In text
                If lines(lines.Count - 1) <> "" AndAlso g.MeasureString(lines(lines.Count - 1) & ch, fnt).Width > width Then
                    lines.Add("")
                End If
                lines(lines.Count - 1) &= ch
            Next
            Return lines
        End Function

    End Class

End Namespace
