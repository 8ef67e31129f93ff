''' <summary>
''' Draws a text box grid column whose cells are painted with the colors in CellBackColor and
''' CellForeColor rather than the brushes the grid supplies. For each cell, Paint creates solid
''' brushes from the two fields, lets the base class draw with them, and disposes them in a Finally
''' block.
''' </summary>
Public Class DataGridTextColumnColor : Inherits DataGridTextBoxColumn

    ''' <summary>
    ''' Cells show black text on white until a caller sets the properties, and changes appear at the
    ''' next repaint.
    ''' </summary>
    Private _CellBackColor As Color = Color.White
    Private _CellForeColor As Color = Color.Black

    Public Property CellBackColor() As Color
        Get
            Return _CellBackColor
        End Get
        Set(ByVal Value As Color)
            _CellBackColor = Value
        End Set
    End Property

    Public Property CellForeColor() As Color
        Get
            Return _CellForeColor
        End Get
        Set(ByVal Value As Color)
            _CellForeColor = Value
        End Set
    End Property

    Protected Overrides Sub Paint(ByVal g As Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As System.Drawing.Brush, ByVal foreBrush As System.Drawing.Brush, ByVal alignToRight As Boolean)
        Dim s As Object = MyBase.GetColumnValueAtRow(source, rowNum)

        ' The grid's own brushes are dropped, so every row gets the same two colors, and these
        ' brushes are created fresh on each call.
        foreBrush = New SolidBrush(_CellForeColor)
        backBrush = New SolidBrush(_CellBackColor)

        ' Finally releases both brushes even if the base drawing throws, so no brush outlives its
        ' paint call.
        Try
            MyBase.Paint(g, bounds, source, rowNum, backBrush, foreBrush, alignToRight)
        Finally
            foreBrush.Dispose()
            backBrush.Dispose()
        End Try
    End Sub
End Class
