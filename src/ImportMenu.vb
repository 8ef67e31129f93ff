Module ImportMenu
    ''' <summary>取込み元のメニュー（"frmOnlineImport" または "NetSupperIto"）</summary>
    Public strMenu As String
End Module
