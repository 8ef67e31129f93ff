''' <summary>
''' バージョン情報。バージョンは最新版のチェックと同じくレジストリの値 Version を表示する。
''' </summary>
Public Class frmVersion

    Private Sub frmVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rg As New RegisterClass
        ' The value is read again each time the form loads, through a new RegisterClass.
        lblVersion.Text = "Version:" & rg.GetRegister("Version")
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
