''' <summary>
''' ホーム画面。プログラムのホームページを表示する。
''' MainWindow の Load で接続文字列の設定前に開かれるので、データベースには触れない。
''' </summary>
Public Class frmBrowser

End Class
