''' <summary>
''' 共通の接続文字列と暗号キー。MainWindow.SetConnString と frmLogon_Load が設定する。
''' </summary>
Public Module CommonString
    ''' <summary>m.mdb の接続文字列</summary>
    Public strCon As String
    ''' <summary>mds.mdb の接続文字列</summary>
    Public strConMds As String
    ''' <summary>Scheduler.mdb の接続文字列</summary>
    Public strConMdsB As String
    ''' <summary>パスワードの暗号キー</summary>
    Public APPENCRPTKEY As String
    ''' <summary>ライセンス情報の暗号キー</summary>
    Public APPREGKEY_des As String
End Module
