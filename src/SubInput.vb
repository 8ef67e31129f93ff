''' <summary>
''' 1 行入力。確定で入力を保持して閉じ、閉じるでは何も保持しない。GetV が "" なら取り消し。
''' </summary>
Public Class SubInput

    ''' <summary>
    ''' This stays "" until OK is pressed, so closing any other way, or OK with an empty box, reads
    ''' as cancel through GetV.
    ''' </summary>
    Dim strValue As String = ""

    Public Function GetV() As String
        Return strValue
    End Function

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        strValue = TextBox1.Text
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
