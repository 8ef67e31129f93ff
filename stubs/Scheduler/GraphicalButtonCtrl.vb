' Stand-in for the Scheduler library's gradient button, which cannot be had here: a Button
' that paints its fill from TopColor and BottomColor (vertical, radial or full), with
' AlphaValue, an optional border and an optional label. Disabled ones still paint, since the
' forms use them as backgrounds.
Namespace Global.Scheduler

    Public Class GraphicalButtonCtrl
        Inherits Button

        Public Enum ButtonFillMode
            Vertical
            FixedCenterRadialFill
            ColorFillFull
        End Enum

        Public Property AlphaValue As Short = 255
        Public Property BorderColor As Color = Color.Gray
        Public Property TopColor As Color = Color.White
        Public Property BottomColor As Color = Color.LightGray
        Public Property ColorFillMode As ButtonFillMode = ButtonFillMode.Vertical
        Public Property DrawBorder As Boolean = True
        Public Property DrawLabel As Boolean = True

        Protected Overrides Sub OnPaint(ByVal pevent As PaintEventArgs)
            Dim g As Graphics = pevent.Graphics
            Dim rect As New Rectangle(0, 0, Math.Max(1, Width - 1), Math.Max(1, Height - 1))
            If Parent IsNot Nothing Then
                g.Clear(Parent.BackColor)
            End If
            Dim alpha As Integer = Math.Max(0, Math.Min(255, CInt(AlphaValue)))
            Dim top As Color = Color.FromArgb(alpha, TopColor)
            Dim bottom As Color = Color.FromArgb(alpha, BottomColor)
            Select Case ColorFillMode
                Case ButtonFillMode.Vertical
                    Using br As New Drawing2D.LinearGradientBrush(rect, top, bottom, Drawing2D.LinearGradientMode.Vertical)
                        g.FillRectangle(br, rect)
                    End Using
                Case ButtonFillMode.FixedCenterRadialFill
                    Using path As New Drawing2D.GraphicsPath()
                        path.AddEllipse(rect)
                        Using bottomBrush As New SolidBrush(bottom)
                            g.FillRectangle(bottomBrush, rect)
                        End Using
                        Using br As New Drawing2D.PathGradientBrush(path)
                            br.CenterColor = top
                            br.SurroundColors = New Color() {bottom}
                            g.FillEllipse(br, rect)
                        End Using
                    End Using
                Case Else
                    Using br As New SolidBrush(top)
                        g.FillRectangle(br, rect)
                    End Using
            End Select
            If DrawBorder Then
                Using pn As New Pen(BorderColor)
                    g.DrawRectangle(pn, rect)
                End Using
            End If
            If DrawLabel Then
                Dim flags As TextFormatFlags = TextFormatFlags.WordBreak
                Select Case TextAlign
                    Case ContentAlignment.TopLeft : flags = flags Or TextFormatFlags.Top Or TextFormatFlags.Left
                    Case ContentAlignment.TopCenter : flags = flags Or TextFormatFlags.Top Or TextFormatFlags.HorizontalCenter
                    Case ContentAlignment.TopRight : flags = flags Or TextFormatFlags.Top Or TextFormatFlags.Right
                    Case ContentAlignment.MiddleLeft : flags = flags Or TextFormatFlags.VerticalCenter Or TextFormatFlags.Left
                    Case ContentAlignment.MiddleRight : flags = flags Or TextFormatFlags.VerticalCenter Or TextFormatFlags.Right
                    Case ContentAlignment.BottomLeft : flags = flags Or TextFormatFlags.Bottom Or TextFormatFlags.Left
                    Case ContentAlignment.BottomCenter : flags = flags Or TextFormatFlags.Bottom Or TextFormatFlags.HorizontalCenter
                    Case ContentAlignment.BottomRight : flags = flags Or TextFormatFlags.Bottom Or TextFormatFlags.Right
                    Case Else : flags = flags Or TextFormatFlags.VerticalCenter Or TextFormatFlags.HorizontalCenter
                End Select
                TextRenderer.DrawText(g, Text, Font, rect, ForeColor, flags)
            End If
        End Sub

    End Class

End Namespace
