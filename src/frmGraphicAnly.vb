' Draws a twelve-month chart of amounts on Panel1 and can print a screen copy of the form. A
' caller sets the month fields through the P_ properties and may pass two ArrayLists of further
' series plus a period flag, all of which Panel1_Paint reads each time it paints, together with
' the scale picked in ComboBox1 and the chart style picked in ComboBox2. Bar and line drawing
' share one coordinate scheme: the x-axis sits baseY pixels above the panel bottom, the width is
' cut into xSplit columns, and the height above the axis is cut into 11 steps of iUnit each.
' Button3 captures the form into a bitmap before printing, because the print handler draws that
' bitmap.
Imports System.Drawing.Drawing2D
Public Class frmGraphicAnly

#Region " 定数 "

    ''' <summary>
    ''' Left margin in pixels for the y-axis; DrawReact also uses it as the sideways offset of the
    ''' third bar in each month group.
    ''' </summary>
    Const baseX As Integer = 20
    ''' <summary>
    ''' Distance in pixels from the panel bottom up to the x-axis, so the axis row is Panel1.Height
    ''' - baseY and the strip below it holds negative values.
    ''' </summary>
    Const baseY As Integer = 100
    ''' <summary>
    ''' Tick length for the month marks, and also the top end of the y-axis line drawn in
    ''' Panel1_Paint.
    ''' </summary>
    Const Line As Integer = 10

    ''' <summary>
    ''' Amount that one grid step on the y-axis stands for; ComboBox1 overwrites it, and every
    ''' height is value / iUnit steps of (axis row / 11) pixels.
    ''' </summary>
    Private iUnit As Integer = 100000
    ''' <summary>
    ''' Unit text set together with iUnit in ComboBox1_TextChanged.
    ''' </summary>
    Private strUnit As String = "円"
    'xの横の幅
    Const xSplit As Integer = 13
    ''' <summary>
    ''' Bar width in pixels; it is also the sideways offset of the second bar in each month group.
    ''' </summary>
    Const iSplitLen As Integer = 10
    '金額
    Private Jan As Integer
    Private Feb As Integer
    Private Mar As Integer
    Private Apr As Integer
    Private May As Integer
    Private Jun As Integer
    Private Jul As Integer
    Private Aug As Integer
    Private Sep As Integer
    Private Oct As Integer
    Private Nov As Integer
    Private Dec As Integer

    ''' <summary>
    ''' Second series, drawn orange; the drawing code reads indices 0 to 11 when month is 0 and 0 to
    ''' 5 otherwise, so a non-empty list must hold at least that many numeric entries.
    ''' </summary>
    Private aryPay As New ArrayList
    ''' <summary>
    ''' Third series, drawn green; it is read with the same indices as aryPay but only when aryPay
    ''' is non-empty, so it needs at least as many entries.
    ''' </summary>
    Private aryBl As New ArrayList
    ''' <summary>
    ''' 0 spreads aryPay and aryBl over all twelve months, 1 places their first six entries at
    ''' January to June, and 2 places the same six entries at July to December.
    ''' </summary>
    Private month As Integer '何月を指定するか
    ''' <summary>
    ''' When True the main series takes the orange colour of aryPay instead of blue.
    ''' </summary>
    Private bPay As Boolean 'グラフの収入支出を変更
#End Region

#Region " プロパティ "
    ''' <summary>
    ''' Chooses the main series colour; it is read only at paint time.
    ''' </summary>
    Public Property p_pay() As Boolean
        Get
            Return bPay
        End Get
        Set(ByVal Value As Boolean)
            bPay = Value
        End Set
    End Property
    ''' <summary>
    ''' Passes text straight to and from Label6 on the form.
    ''' </summary>
    Public Property p_label() As String
        Get
            Return Label6.Text
        End Get
        Set(ByVal Value As String)
            Label6.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores the caller's list reference, so later changes the caller makes to that
    ''' list show on the next paint.
    ''' </summary>
    Public Property p_ary() As ArrayList
        Get
            Return aryPay
        End Get
        Set(ByVal Value As ArrayList)
            aryPay = Value
        End Set
    End Property
    ''' <summary>
    ''' Same as p_ary for the third series; keep it at least as long as aryPay.
    ''' </summary>
    Public Property p_aryBl() As ArrayList
        Get
            Return aryBl
        End Get
        Set(ByVal Value As ArrayList)
            aryBl = Value
        End Set
    End Property
    ''' <summary>
    ''' Period flag described on the month field; any value other than 0, 1 or 2 draws only the main
    ''' series.
    ''' </summary>
    Public Property P_Month() As Integer
        Get
            Return month
        End Get
        Set(ByVal Value As Integer)
            month = Value
        End Set
    End Property
    ''' <summary>
    ''' Each month property backs one field with no checks; negative values draw below the axis in
    ''' line mode and as empty bars in bar mode.
    ''' </summary>
    Public Property P_Jan() As Integer
        Get
            Return Jan
        End Get
        Set(ByVal Value As Integer)
            Jan = Value
        End Set
    End Property
    '2月
    Public Property P_Feb() As Integer
        Get
            Return Feb
        End Get
        Set(ByVal Value As Integer)
            Feb = Value
        End Set
    End Property
    '3月
    Public Property P_Mar() As Integer
        Get
            Return Mar
        End Get
        Set(ByVal Value As Integer)
            Mar = Value
        End Set
    End Property
    '4月
    Public Property P_Apr() As Integer
        Get
            Return Apr
        End Get
        Set(ByVal Value As Integer)
            Apr = Value
        End Set
    End Property
    '5月
    Public Property P_May() As Integer
        Get
            Return May
        End Get
        Set(ByVal Value As Integer)
            May = Value
        End Set
    End Property
    '6月
    Public Property P_Jun() As Integer
        Get
            Return Jun
        End Get
        Set(ByVal Value As Integer)
            Jun = Value
        End Set
    End Property
    '7月
    Public Property P_Jul() As Integer
        Get
            Return Jul
        End Get
        Set(ByVal Value As Integer)
            Jul = Value
        End Set
    End Property
    '8月
    Public Property P_Aug() As Integer
        Get
            Return Aug
        End Get
        Set(ByVal Value As Integer)
            Aug = Value
        End Set
    End Property
    '9月
    Public Property P_Sep() As Integer
        Get
            Return Sep
        End Get
        Set(ByVal Value As Integer)
            Sep = Value
        End Set
    End Property
    '10月
    Public Property P_Oct() As Integer
        Get
            Return Oct
        End Get
        Set(ByVal Value As Integer)
            Oct = Value
        End Set
    End Property
    '12月
    Public Property P_Dec() As Integer
        Get
            Return Dec
        End Get
        Set(ByVal Value As Integer)
            Dec = Value
        End Set
    End Property
    '11月
    Public Property P_Nov() As Integer
        Get
            Return Nov
        End Get
        Set(ByVal Value As Integer)
            Nov = Value
        End Set
    End Property

#End Region
    ''' <summary>
    ''' Sets the starting scale and chart style and colours the key boxes before the form is first
    ''' shown.
    ''' </summary>
    Private Sub frmGraphicAnly_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Index 3 maps to iUnit 1,000,000 in ComboBox1_TextChanged, which runs on the index
        ' change, and index 1 of ComboBox2 selects bar mode in Panel1_Paint.
        ComboBox1.SelectedIndex = 3
        ComboBox2.SelectedIndex = 1
        ' The three boxes serve as a colour key and match the main series, aryPay and aryBl
        ' colours.
        TextBox1.BackColor = Color.Blue
        TextBox2.BackColor = Color.DarkOrange
        TextBox3.BackColor = Color.SeaGreen
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

#Region " Panel1_Paint "


    ''' <summary>
    ''' Series are drawn first and axes afterwards, so the axis lines lie on top of bars and lines.
    ''' </summary>
    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

        Dim p As New Pen(Color.Black)

        ' Index 1 of ComboBox2 draws bars; any other index draws lines.
        If ComboBox2.SelectedIndex = 1 Then
            DrawReact(e)
        Else
            DrawMinLineIncome(e)
        End If


        'X軸
        e.Graphics.DrawLine(p, baseX, Panel1.Height - baseY, Panel1.Width - baseX, Panel1.Height - baseY)
        ' Tick marks and month labels are drawn over the x-axis.
        DrawMinLineX(e)
        'Y軸
        e.Graphics.DrawLine(p, baseX, Panel1.Height + baseY, baseX, baseY)
        ' Together with the line above, the y-axis runs from Line pixels below the top to past the
        ' panel bottom.
        e.Graphics.DrawLine(p, baseX, Line, baseX, baseY)
        ' Gridlines and amount labels for both sides of the axis.
        DrawMinLineY(e)

    End Sub

    ''' <summary>
    ''' Draws up to three bars side by side per month: the main series at the column start, aryPay
    ''' iSplitLen pixels to its right, and aryBl baseX pixels to its right, each iSplitLen wide.
    ''' </summary>
    Private Sub DrawReact(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim x As Integer
        ' The / operator yields a Double that is rounded to Integer on assignment; e.g. a
        ' 670-pixel panel gives (670 - 20) / 13 = 50 pixels per month column.
        Dim base As Integer = (Panel1.Width - baseX) / xSplit
        ' Pixel row of the x-axis; bars grow upward from here.
        Dim y As Integer = Panel1.Height - baseY
        x = 0
        Dim sb As New SolidBrush(Color.Blue)
        Dim split As Integer = y / 11
        If bPay Then
            sb.Color = Color.DarkOrange
        End If
        ' Any exception inside, such as an index past the end of aryPay, is shown in a message box
        ' and skips the remaining main and aryPay bars; the aryBl bars after the Try still run.
        Try

            x += 1
            ' Height comes from RetunUnit, which clamps negatives to 0, so only positive amounts
            ' show as main bars; e.g. Jan 2,500,000 at iUnit 1,000,000 with 50-pixel steps gives a
            ' 125-pixel bar rising from the axis.
            e.Graphics.FillRectangle(sb, New Rectangle(baseX + base * x, y - RetunUnit(Jan), iSplitLen, RetunUnit(Jan)))
            x += 1
            e.Graphics.FillRectangle(sb, New Rectangle(baseX + base * x, y - RetunUnit(Feb), iSplitLen, RetunUnit(Feb)))
            x += 1
            e.Graphics.FillRectangle(sb, New Rectangle(baseX + base * x, y - RetunUnit(Mar), iSplitLen, RetunUnit(Mar)))
            x += 1
            e.Graphics.FillRectangle(sb, New Rectangle(baseX + base * x, y - RetunUnit(Apr), iSplitLen, RetunUnit(Apr)))
            x += 1
            e.Graphics.FillRectangle(sb, New Rectangle(baseX + base * x, y - RetunUnit(May), iSplitLen, RetunUnit(May)))
            x += 1
            e.Graphics.FillRectangle(sb, New Rectangle(baseX + base * x, y - RetunUnit(Jun), iSplitLen, RetunUnit(Jun)))
            x += 1
            e.Graphics.FillRectangle(sb, New Rectangle(baseX + base * x, y - RetunUnit(Jul), iSplitLen, RetunUnit(Jul)))
            x += 1
            e.Graphics.FillRectangle(sb, New Rectangle(baseX + base * x, y - RetunUnit(Aug), iSplitLen, RetunUnit(Aug)))
            x += 1
            e.Graphics.FillRectangle(sb, New Rectangle(baseX + base * x, y - RetunUnit(Sep), iSplitLen, RetunUnit(Sep)))
            x += 1
            e.Graphics.FillRectangle(sb, New Rectangle(baseX + base * x, y - RetunUnit(Oct), iSplitLen, RetunUnit(Oct)))
            x += 1
            e.Graphics.FillRectangle(sb, New Rectangle(baseX + base * x, y - RetunUnit(Nov), iSplitLen, RetunUnit(Nov)))
            x += 1
            e.Graphics.FillRectangle(sb, New Rectangle(baseX + base * x, y - RetunUnit(Dec), iSplitLen, RetunUnit(Dec)))
            sb.Dispose()
            x = 0
            If aryPay.Count > 0 Then
                Dim sbPay As New SolidBrush(Color.DarkOrange)
                ' month 0 also enters this block, drawing entries 0 to 5 at January to June and
                ' leaving x at 6 for the next block.
                If month = 1 Or month = 0 Then
                    x += 1
                    ' Drawn only when the clamped height is positive, so zero and negative aryPay
                    ' entries leave no bar; the height uses RetunUnitY, which equals RetunUnit for
                    ' these values.
                    If RetunUnit(aryPay(0)) > 0 Then e.Graphics.FillRectangle(sbPay, New Rectangle(baseX + base * x + iSplitLen, y - RetunUnit(aryPay(0)), iSplitLen, RetunUnitY(aryPay(0))))
                    x += 1
                    If RetunUnit(aryPay(1)) > 0 Then e.Graphics.FillRectangle(sbPay, New Rectangle(baseX + base * x + iSplitLen, y - RetunUnit(aryPay(1)), iSplitLen, RetunUnitY(aryPay(1))))
                    x += 1
                    If RetunUnit(aryPay(2)) > 0 Then e.Graphics.FillRectangle(sbPay, New Rectangle(baseX + base * x + iSplitLen, y - RetunUnit(aryPay(2)), iSplitLen, RetunUnitY(aryPay(2))))
                    x += 1
                    If RetunUnit(aryPay(3)) > 0 Then e.Graphics.FillRectangle(sbPay, New Rectangle(baseX + base * x + iSplitLen, y - RetunUnit(aryPay(3)), iSplitLen, RetunUnitY(aryPay(3))))
                    x += 1
                    If RetunUnit(aryPay(4)) > 0 Then e.Graphics.FillRectangle(sbPay, New Rectangle(baseX + base * x + iSplitLen, y - RetunUnit(aryPay(4)), iSplitLen, RetunUnitY(aryPay(4))))
                    x += 1
                    If RetunUnit(aryPay(5)) > 0 Then e.Graphics.FillRectangle(sbPay, New Rectangle(baseX + base * x + iSplitLen, y - RetunUnit(aryPay(5)), iSplitLen, RetunUnitY(aryPay(5))))
                End If

                If month = 2 Or month = 0 Then
                    Dim minus As Integer
                    ' With month 0, x carries on from 6 and minus 1 maps columns 7 to 12 to
                    ' entries 6 to 11; with month 2, x restarts at 6 and minus 7 maps the same
                    ' columns to entries 0 to 5.
                    If month = 0 Then
                        minus = 1
                    Else
                        minus = 7
                        x = 6
                    End If
                    x += 1
                    If RetunUnit(aryPay(x - minus)) > 0 Then e.Graphics.FillRectangle(sbPay, New Rectangle(baseX + base * x + iSplitLen, y - RetunUnit(aryPay(x - minus)), iSplitLen, RetunUnitY(aryPay(x - minus))))
                    x += 1
                    If RetunUnit(aryPay(x - minus)) > 0 Then e.Graphics.FillRectangle(sbPay, New Rectangle(baseX + base * x + iSplitLen, y - RetunUnit(aryPay(x - minus)), iSplitLen, RetunUnitY(aryPay(x - minus))))
                    x += 1
                    If RetunUnit(aryPay(x - minus)) > 0 Then e.Graphics.FillRectangle(sbPay, New Rectangle(baseX + base * x + iSplitLen, y - RetunUnit(aryPay(x - minus)), iSplitLen, RetunUnitY(aryPay(x - minus))))
                    x += 1
                    If RetunUnit(aryPay(x - minus)) > 0 Then e.Graphics.FillRectangle(sbPay, New Rectangle(baseX + base * x + iSplitLen, y - RetunUnit(aryPay(x - minus)), iSplitLen, RetunUnitY(aryPay(x - minus))))
                    x += 1
                    If RetunUnit(aryPay(x - minus)) > 0 Then e.Graphics.FillRectangle(sbPay, New Rectangle(baseX + base * x + iSplitLen, y - RetunUnit(aryPay(x - minus)), iSplitLen, RetunUnitY(aryPay(x - minus))))
                    x += 1
                    If RetunUnit(aryPay(x - minus)) > 0 Then e.Graphics.FillRectangle(sbPay, New Rectangle(baseX + base * x + iSplitLen, y - RetunUnit(aryPay(x - minus)), iSplitLen, RetunUnitY(aryPay(x - minus))))
                End If
                sbPay.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        ' The green bars depend on aryPay being non-empty, not on aryBl, and are drawn for any
        ' value.
        If aryPay.Count > 0 Then
            Dim sbBl As New SolidBrush(Color.SeaGreen)
            x = 0
            If month = 1 Or month = 0 Then
                x += 1
                ' For a negative entry RetunUnit gives 0 and RetunUnitY gives its magnitude, so
                ' the rectangle starts at the axis and extends down; e.g. -1,500,000 at iUnit
                ' 1,000,000 with 50-pixel steps is a 75-pixel bar below the axis.
                e.Graphics.FillRectangle(sbBl, New Rectangle(baseX + base * x + baseX, y - RetunUnit(aryBl(0)), iSplitLen, RetunUnitY(aryBl(0))))
                x += 1
                e.Graphics.FillRectangle(sbBl, New Rectangle(baseX + base * x + baseX, y - RetunUnit(aryBl(1)), iSplitLen, RetunUnitY(aryBl(1))))
                x += 1
                e.Graphics.FillRectangle(sbBl, New Rectangle(baseX + base * x + baseX, y - RetunUnit(aryBl(2)), iSplitLen, RetunUnitY(aryBl(2))))
                x += 1
                e.Graphics.FillRectangle(sbBl, New Rectangle(baseX + base * x + baseX, y - RetunUnit(aryBl(3)), iSplitLen, RetunUnitY(aryBl(3))))
                x += 1
                e.Graphics.FillRectangle(sbBl, New Rectangle(baseX + base * x + baseX, y - RetunUnit(aryBl(4)), iSplitLen, RetunUnitY(aryBl(4))))
                x += 1
                e.Graphics.FillRectangle(sbBl, New Rectangle(baseX + base * x + baseX, y - RetunUnit(aryBl(5)), iSplitLen, RetunUnitY(aryBl(5))))
            End If

            ' Same column-to-entry mapping as for aryPay above.
            If month = 2 Or month = 0 Then
                Dim minus As Integer
                If month = 0 Then
                    minus = 1
                Else
                    minus = 7
                    x = 6
                End If
                x += 1
                e.Graphics.FillRectangle(sbBl, New Rectangle(baseX + base * x + baseX, y - RetunUnit(aryBl(x - minus)), iSplitLen, RetunUnitY(aryBl(x - minus))))
                x += 1
                e.Graphics.FillRectangle(sbBl, New Rectangle(baseX + base * x + baseX, y - RetunUnit(aryBl(x - minus)), iSplitLen, RetunUnitY(aryBl(x - minus))))
                x += 1
                e.Graphics.FillRectangle(sbBl, New Rectangle(baseX + base * x + baseX, y - RetunUnit(aryBl(x - minus)), iSplitLen, RetunUnitY(aryBl(x - minus))))
                x += 1
                e.Graphics.FillRectangle(sbBl, New Rectangle(baseX + base * x + baseX, y - RetunUnit(aryBl(x - minus)), iSplitLen, RetunUnitY(aryBl(x - minus))))
                x += 1
                e.Graphics.FillRectangle(sbBl, New Rectangle(baseX + base * x + baseX, y - RetunUnit(aryBl(x - minus)), iSplitLen, RetunUnitY(aryBl(x - minus))))
                x += 1
                e.Graphics.FillRectangle(sbBl, New Rectangle(baseX + base * x + baseX, y - RetunUnit(aryBl(x - minus)), iSplitLen, RetunUnitY(aryBl(x - minus))))

            End If
            sbBl.Dispose()
        End If
        x += 1
    End Sub

    ''' <summary>
    ''' Turns an amount into a pixel height above the axis: the axis row is cut into 11 steps and
    ''' each step stands for iUnit; the Double result is rounded on assignment and negatives return
    ''' 0. E.g. a 650-pixel panel gives y 550 and steps of 50, so 2,500,000 / 1,000,000 * 50 = 125.
    ''' </summary>
    Private Function RetunUnit(ByVal i As Integer) As Integer
        Dim x As Integer
        Dim base As Integer = (Panel1.Width - baseX) / xSplit
        Dim y As Integer = Panel1.Height - baseY
        Dim split As Integer = y / 11
        x = 0
        x = i / iUnit * split
        If x < 0 Then x = 0
        Return x
    End Function
    ''' <summary>
    ''' Same scaling as RetunUnit, but a negative result is returned as its magnitude, which lets
    ''' bar code draw downward rectangles from the axis.
    ''' </summary>
    Private Function RetunUnitY(ByVal i As Integer) As Integer
        Dim x As Integer
        Dim base As Integer = (Panel1.Width - baseX) / xSplit
        Dim y As Integer = Panel1.Height - baseY
        Dim split As Integer = y / 11
        x = 0
        x = i / iUnit * split
        If x < 0 Then x = x * -1
        Return x
    End Function

    ''' <summary>
    ''' Draws the main series as a 3-pixel polyline through the twelve month columns, then, when
    ''' aryPay has entries, orange and green polylines for the other two series; values are not
    ''' clamped, so negative amounts dip below the axis.
    ''' </summary>
    Private Sub DrawMinLineIncome(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim x As Integer
        Dim base As Integer = (Panel1.Width - baseX) / xSplit
        Dim y As Integer = Panel1.Height - baseY
        x = 0
        Dim split As Integer = y / 11
        '1月
        Dim p0(11) As Point
        ' Y is the axis row minus value / iUnit steps, worked out in Double and converted to
        ' Integer for Point, the same scale as RetunUnit but without its clamp.
        p0(0) = New Point(baseX + base * 1, y - (Jan / iUnit) * split)
        p0(1) = New Point(baseX + base * 2, y - (Feb / iUnit) * split)
        p0(2) = New Point(baseX + base * 3, y - (Mar / iUnit) * split)
        p0(3) = New Point(baseX + base * 4, y - (Apr / iUnit) * split)
        p0(4) = New Point(baseX + base * 5, y - (May / iUnit) * split)
        p0(5) = New Point(baseX + base * 6, y - (Jun / iUnit) * split)
        p0(6) = New Point(baseX + base * 7, y - (Jul / iUnit) * split)
        p0(7) = New Point(baseX + base * 8, y - (Aug / iUnit) * split)
        p0(8) = New Point(baseX + base * 9, y - (Sep / iUnit) * split)
        p0(9) = New Point(baseX + base * 10, y - (Oct / iUnit) * split)
        p0(10) = New Point(baseX + base * 11, y - (Nov / iUnit) * split)
        p0(11) = New Point(baseX + base * 12, y - (Dec / iUnit) * split)
        Dim p As Point() = p0
        Dim ptPen As New Pen(Color.Blue, 3)
        ' Same colour switch as in DrawReact.
        If bPay Then
            ptPen.Color = Color.DarkOrange
        End If
        e.Graphics.DrawLines(ptPen, p)

        ptPen.Dispose()

        If aryPay.Count > 0 Then
            ' month 0 reads entries 0 to 11 of both lists, one per month.
            If month = 0 Then

                Dim pay0(11) As Point
                pay0(0) = New Point(baseX + base * 1, y - (aryPay(0) / iUnit) * split)
                pay0(1) = New Point(baseX + base * 2, y - (aryPay(1) / iUnit) * split)
                pay0(2) = New Point(baseX + base * 3, y - (aryPay(2) / iUnit) * split)
                pay0(3) = New Point(baseX + base * 4, y - (aryPay(3) / iUnit) * split)
                pay0(4) = New Point(baseX + base * 5, y - (aryPay(4) / iUnit) * split)
                pay0(5) = New Point(baseX + base * 6, y - (aryPay(5) / iUnit) * split)
                pay0(6) = New Point(baseX + base * 7, y - (aryPay(6) / iUnit) * split)
                pay0(7) = New Point(baseX + base * 8, y - (aryPay(7) / iUnit) * split)
                pay0(8) = New Point(baseX + base * 9, y - (aryPay(8) / iUnit) * split)
                pay0(9) = New Point(baseX + base * 10, y - (aryPay(9) / iUnit) * split)
                pay0(10) = New Point(baseX + base * 11, y - (aryPay(10) / iUnit) * split)
                pay0(11) = New Point(baseX + base * 12, y - (aryPay(11) / iUnit) * split)
                Dim payp As Point() = pay0
                Dim ptPen2 As New Pen(Color.DarkOrange, 3)
                e.Graphics.DrawLines(ptPen2, payp)
                ptPen2.Dispose()
                Dim blp0(11) As Point
                blp0(0) = New Point(baseX + base * 1, y - (aryBl(0) / iUnit) * split)
                blp0(1) = New Point(baseX + base * 2, y - (aryBl(1) / iUnit) * split)
                blp0(2) = New Point(baseX + base * 3, y - (aryBl(2) / iUnit) * split)
                blp0(3) = New Point(baseX + base * 4, y - (aryBl(3) / iUnit) * split)
                blp0(4) = New Point(baseX + base * 5, y - (aryBl(4) / iUnit) * split)
                blp0(5) = New Point(baseX + base * 6, y - (aryBl(5) / iUnit) * split)
                blp0(6) = New Point(baseX + base * 7, y - (aryBl(6) / iUnit) * split)
                blp0(7) = New Point(baseX + base * 8, y - (aryBl(7) / iUnit) * split)
                blp0(8) = New Point(baseX + base * 9, y - (aryBl(8) / iUnit) * split)
                blp0(9) = New Point(baseX + base * 10, y - (aryBl(9) / iUnit) * split)
                blp0(10) = New Point(baseX + base * 11, y - (aryBl(10) / iUnit) * split)
                blp0(11) = New Point(baseX + base * 12, y - (aryBl(11) / iUnit) * split)
                Dim blp As Point() = blp0

                Dim ptPen3 As New Pen(Color.SeaGreen, 3)
                e.Graphics.DrawLines(ptPen3, blp)
                ptPen3.Dispose()

            ElseIf month = 1 Then
                ' The first six entries go to January to June and July to December are pinned to
                ' the axis, so each line drops to the axis after June.
                Dim pay0(11) As Point
                pay0(0) = New Point(baseX + base * 1, y - (aryPay(0) / iUnit) * split)
                pay0(1) = New Point(baseX + base * 2, y - (aryPay(1) / iUnit) * split)
                pay0(2) = New Point(baseX + base * 3, y - (aryPay(2) / iUnit) * split)
                pay0(3) = New Point(baseX + base * 4, y - (aryPay(3) / iUnit) * split)
                pay0(4) = New Point(baseX + base * 5, y - (aryPay(4) / iUnit) * split)
                pay0(5) = New Point(baseX + base * 6, y - (aryPay(5) / iUnit) * split)
                ' 0 / iUnit * split is 0, so these points sit exactly on the axis row.
                pay0(6) = New Point(baseX + base * 7, y - (0 / iUnit) * split)
                pay0(7) = New Point(baseX + base * 8, y - (0 / iUnit) * split)
                pay0(8) = New Point(baseX + base * 9, y - (0 / iUnit) * split)
                pay0(9) = New Point(baseX + base * 10, y - (0 / iUnit) * split)
                pay0(10) = New Point(baseX + base * 11, y - (0 / iUnit) * split)
                pay0(11) = New Point(baseX + base * 12, y - (0 / iUnit) * split)
                Dim payp As Point() = pay0
                Dim ptPen2 As New Pen(Color.DarkOrange, 3)
                e.Graphics.DrawLines(ptPen2, payp)
                ptPen2.Dispose()
                'Bl
                Dim blp(11) As Point
                blp(0) = New Point(baseX + base * 1, y - (aryBl(0) / iUnit) * split)
                blp(1) = New Point(baseX + base * 2, y - (aryBl(1) / iUnit) * split)
                blp(2) = New Point(baseX + base * 3, y - (aryBl(2) / iUnit) * split)
                blp(3) = New Point(baseX + base * 4, y - (aryBl(3) / iUnit) * split)
                blp(4) = New Point(baseX + base * 5, y - (aryBl(4) / iUnit) * split)
                blp(5) = New Point(baseX + base * 6, y - (aryBl(5) / iUnit) * split)
                blp(6) = New Point(baseX + base * 7, y - (0 / iUnit) * split)
                blp(7) = New Point(baseX + base * 8, y - (0 / iUnit) * split)
                blp(8) = New Point(baseX + base * 9, y - (0 / iUnit) * split)
                blp(9) = New Point(baseX + base * 10, y - (0 / iUnit) * split)
                blp(10) = New Point(baseX + base * 11, y - (0 / iUnit) * split)
                blp(11) = New Point(baseX + base * 12, y - (0 / iUnit) * split)

                Dim ptPen3 As New Pen(Color.SeaGreen, 3)
                e.Graphics.DrawLines(ptPen3, blp)
                ptPen3.Dispose()
            ElseIf month = 2 Then
                ' Mirror of month 1: January to June lie on the axis and entries 0 to 5 are placed
                ' at July to December.
                Dim pay0(11) As Point
                pay0(0) = New Point(baseX + base * 1, y - (0 / iUnit) * split)
                pay0(1) = New Point(baseX + base * 2, y - (0 / iUnit) * split)
                pay0(2) = New Point(baseX + base * 3, y - (0 / iUnit) * split)
                pay0(3) = New Point(baseX + base * 4, y - (0 / iUnit) * split)
                pay0(4) = New Point(baseX + base * 5, y - (0 / iUnit) * split)
                pay0(5) = New Point(baseX + base * 6, y - (0 / iUnit) * split)
                pay0(6) = New Point(baseX + base * 7, y - (aryPay(0) / iUnit) * split)
                pay0(7) = New Point(baseX + base * 8, y - (aryPay(1) / iUnit) * split)
                pay0(8) = New Point(baseX + base * 9, y - (aryPay(2) / iUnit) * split)
                pay0(9) = New Point(baseX + base * 10, y - (aryPay(3) / iUnit) * split)
                pay0(10) = New Point(baseX + base * 11, y - (aryPay(4) / iUnit) * split)
                pay0(11) = New Point(baseX + base * 12, y - (aryPay(5) / iUnit) * split)
                Dim payp As Point() = pay0
                Dim ptPen2 As New Pen(Color.DarkOrange, 3)
                e.Graphics.DrawLines(ptPen2, payp)
                ptPen2.Dispose()
                'Bl
                Dim blp(11) As Point
                blp(0) = New Point(baseX + base * 1, y - (0 / iUnit) * split)
                blp(1) = New Point(baseX + base * 2, y - (0 / iUnit) * split)
                blp(2) = New Point(baseX + base * 3, y - (0 / iUnit) * split)
                blp(3) = New Point(baseX + base * 4, y - (0 / iUnit) * split)
                blp(4) = New Point(baseX + base * 5, y - (0 / iUnit) * split)
                blp(5) = New Point(baseX + base * 6, y - (0 / iUnit) * split)
                blp(6) = New Point(baseX + base * 7, y - (aryBl(0) / iUnit) * split)
                blp(7) = New Point(baseX + base * 8, y - (aryBl(1) / iUnit) * split)
                blp(8) = New Point(baseX + base * 9, y - (aryBl(2) / iUnit) * split)
                blp(9) = New Point(baseX + base * 10, y - (aryBl(3) / iUnit) * split)
                blp(10) = New Point(baseX + base * 11, y - (aryBl(4) / iUnit) * split)
                blp(11) = New Point(baseX + base * 12, y - (aryBl(5) / iUnit) * split)

                Dim ptPen3 As New Pen(Color.SeaGreen, 3)
                e.Graphics.DrawLines(ptPen3, blp)
                ptPen3.Dispose()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Draws 13 tick marks up from the axis, at column 0 on the y-axis and at each month column,
    ''' and labels columns 1 to 12 with the month number just below the axis.
    ''' </summary>
    Private Sub DrawMinLineX(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim base As Integer = (Panel1.Width - baseX) / xSplit
        Dim y As Integer = Panel1.Height - baseY
        Dim x As Integer = 0

        Dim pb As New Pen(Color.BlueViolet)
        For x = 0 To 12 Step 1
            e.Graphics.DrawLine(pb, baseX + base * x, y, baseX + base * x, y - Line)
            If x > 0 Then
                ' The font takes Button1's name and style at size 10, so the labels follow the
                ' button font.
                e.Graphics.DrawString(x & "月", New Font(Button1.Font.Name, 10, Button1.Font.Style), Brushes.Blue, baseX + base * x, y)
            End If
        Next


    End Sub

    ''' <summary>
    ''' Cuts the height above the axis into 11 steps, the same step RetunUnit uses, so gridline k
    ''' lies where an amount of k * iUnit is drawn; the grid is mirrored below the axis for negative
    ''' amounts.
    ''' </summary>
    Private Sub DrawMinLineY(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim split As Integer = 11
        Dim splitY As Integer
        Dim y As Integer = Panel1.Height - baseY
        Dim x As Integer = 0
        splitY = (Panel1.Height - baseY) / split
        Dim pb As New Pen(Color.BlueViolet)
        Dim pg As New Pen(Color.LightGray)
        ' x runs from 0 to 10, giving ten gridlines on each side; step 0 is the axis itself and
        ' gets only a tick.
        For x = 0 To split - 1 Step 1
            If x > 0 Then
                e.Graphics.DrawLine(pg, baseX, y - (splitY * x), Panel1.Width - baseX, y - (splitY * x))
                e.Graphics.DrawLine(pg, baseX, y + (splitY * x), Panel1.Width - baseX, y + (splitY * x))
            End If


            ' Short ticks from the y-axis out to x = 30, which is also where the labels start.
            e.Graphics.DrawLine(pb, baseX, y - (splitY * x), 30, y - (splitY * x))
            e.Graphics.DrawLine(pb, baseX, y + (splitY * x), 30, y + (splitY * x))
            If x > 0 Then
                ' The "c" format gives a currency string for the current culture; e.g. step 3 at
                ' iUnit 1,000,000 is labelled 3,000,000 above the axis and -3,000,000 below it,
                ' and at the largest scale 10 * 100,000,000 still fits in Integer.
                e.Graphics.DrawString(Format(x * iUnit, "c"), New Font(Button1.Font.Name, 10, Button1.Font.Style), Brushes.Blue, 30, y - (splitY * x))
                e.Graphics.DrawString(Format(x * iUnit * -1, "c"), New Font(Button1.Font.Name, 10, Button1.Font.Style), Brushes.Blue, 30, y + (splitY * x))
            End If
        Next

    End Sub
#End Region

#Region " ComboBox1_TextChanged "

    ''' <summary>
    ''' Maps ComboBox1's index to the amount per grid step, one power of ten per index from 1,000 at
    ''' index 0 to 100,000,000 at index 5; any other index, including -1, falls back to 1,000. It
    ''' stores the scale only, and the panel uses it the next time it paints.
    ''' </summary>
    Private Sub ComboBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.TextChanged, ComboBox1.SelectedIndexChanged
        If ComboBox1.SelectedIndex = 0 Then
            iUnit = 1000
            strUnit = "千円"
        ElseIf ComboBox1.SelectedIndex = 1 Then
            iUnit = 10000
            strUnit = "万円"
        ElseIf ComboBox1.SelectedIndex = 2 Then
            iUnit = 100000
            strUnit = "十万円"
        ElseIf ComboBox1.SelectedIndex = 3 Then
            iUnit = 1000000
            strUnit = "百万円"
        ElseIf ComboBox1.SelectedIndex = 4 Then
            iUnit = 10000000
            strUnit = "千万円"
        ElseIf ComboBox1.SelectedIndex = 5 Then
            iUnit = 100000000
            strUnit = "億円"
        Else
            iUnit = 1000
            strUnit = "千円"
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Hiding and showing the form again gets it painted anew, so the chart is redrawn with the
    ''' current combo box settings.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Hide()
        Me.Show()
    End Sub

#Region " 画面ヤードコピー "
    ''' <summary>
    ''' The capture has to come before Print, because PrintDocument1_PrintPage draws memoryImage,
    ''' which stays Nothing until CaptureScreen has run.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        CaptureScreen()
        PrintDocument1.Print()

    End Sub

    ''' <summary>
    ''' Bitmap shared by CaptureScreen and the print handler; each capture replaces it.
    ''' </summary>
    Private memoryImage As Bitmap

    ''' <summary>
    ''' Builds a bitmap the size of the whole form, tied to the form's Graphics, and copies the
    ''' form's client area from the screen into it.
    ''' </summary>
    Private Sub CaptureScreen()
        Dim myGraphics As Graphics = Me.CreateGraphics()
        Dim s As Size = Me.Size
        memoryImage = New Bitmap(s.Width, s.Height, myGraphics)
        ' Drawing through memoryGraphics fills memoryImage; the screen copy below goes to (10,
        ' 10), so the client area sits 10 pixels in from the bitmap's top-left corner.
        Dim memoryGraphics As Graphics = Graphics.FromImage(memoryImage)
        ' The framework's screen copy (gdi32's BitBlt is Windows' own and absent under Mono).
        memoryGraphics.CopyFromScreen(Me.PointToScreen(Point.Empty), New Point(10, 10), Me.ClientRectangle.Size)
    End Sub

    ''' <summary>
    ''' Draws the captured bitmap at the page's top-left; HasMorePages is left at its default, so
    ''' the job has one page.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        e.Graphics.DrawImage(memoryImage, 0, 0)
    End Sub

#End Region
End Class
