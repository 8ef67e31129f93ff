''' <summary>
''' データ取得中のお知らせ。frmCharge の読み込み中に表示して閉じる。
''' </summary>
Public Class frmShow

End Class
