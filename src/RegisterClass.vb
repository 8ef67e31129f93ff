Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' レジストリ（HKCU\Software\melnedor\ACCOUNTBOOK_2005）の読み書きと、値の暗号化・復号。
''' </summary>
Public Class RegisterClass
    ''' <summary>
    ''' All values live under this one subkey of HKEY_CURRENT_USER, so each Windows user account
    ''' keeps its own settings.
    ''' </summary>
    Const APPREGKEY As String = "Software\melnedor\ACCOUNTBOOK_2005"

    ''' <summary>
    ''' 値を読む。キーや値がなければ Nothing。値の名前は Windows のレジストリと同じく大文字小文字を区別しない。
    ''' </summary>
    Public Function GetRegister(ByVal strName As String) As String
        ' The key is opened read-only. If SetRegister has never created it, OpenSubKey returns
        ' Nothing and every name reads as missing.
        Dim rkey As RegistryKey = Registry.CurrentUser.OpenSubKey(APPREGKEY, False)
        If rkey Is Nothing Then
            Return Nothing
        End If
        Try
            ' The method scans every value name with a case-insensitive compare, so a value stored
            ' as "Pass" is found by "PASS". The first match is returned.
            For Each strValueName As String In rkey.GetValueNames()
                If String.Compare(strValueName, strName, True) = 0 Then
                    Return CStr(rkey.GetValue(strValueName))
                End If
            Next
            Return Nothing
        Finally
            ' The Finally block closes the key on both the found and the not-found return.
            rkey.Close()
        End Try
    End Function

    ''' <summary>
    ''' 値を書く。キーがなければ作る。同じ名前（大文字小文字を問わず）の値は置き換える。
    ''' </summary>
    Public Function SetRegister(ByVal strName As String, ByVal strValue As String) As Boolean
        Try
            ' CreateSubKey opens the subkey for writing and creates it on first use.
            Dim rkey As RegistryKey = Registry.CurrentUser.CreateSubKey(APPREGKEY)
            For Each strValueName As String In rkey.GetValueNames()
                If String.Compare(strValueName, strName, True) = 0 Then
                    ' An existing name that differs only in case is reused with its stored
                    ' spelling, so the value keeps its original name when overwritten.
                    strName = strValueName
                End If
            Next
            rkey.SetValue(strName, strValue)
            rkey.Close()
            Return True
        Catch ex As Exception
            ' Any failure, such as no write access, is reported only as False, with no reason
            ' given.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' DES で暗号化し Base64 で返す。キーと IV は与えられたキー文字列から作る。
    ''' </summary>
    Public Function EncryptString(ByVal strText As String, ByVal strKey As String) As String
        Using des As DES = CreateDes(strKey)
            Dim bytIn As Byte() = Encoding.UTF8.GetBytes(strText)
            Using enc As ICryptoTransform = des.CreateEncryptor()
                ' DES.Create uses CBC mode and PKCS7 padding by default. For example, 5 UTF-8
                ' bytes pad to one 8-byte block, which gives 12 Base64 characters.
                Return Convert.ToBase64String(enc.TransformFinalBlock(bytIn, 0, bytIn.Length))
            End Using
        End Using
    End Function

    ''' <summary>
    ''' EncryptString の逆。Nothing・空・復号できない文字列は "" を返す。
    ''' </summary>
    Public Function DecryptString(ByVal strText As String, ByVal strKey As String) As String
        If strText Is Nothing OrElse strText = "" Then
            Return ""
        End If
        Try
            Using des As DES = CreateDes(strKey)
                Dim bytIn As Byte() = Convert.FromBase64String(strText)
                Using dec As ICryptoTransform = des.CreateDecryptor()
                    ' Decryption needs the same strKey that encrypted the text. A wrong key or bad
                    ' Base64 throws, and the Catch turns that into "", the same result as empty
                    ' input.
                    Return Encoding.UTF8.GetString(dec.TransformFinalBlock(bytIn, 0, bytIn.Length))
                End Using
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Function CreateDes(ByVal strKey As String) As DES
        Dim des As DES = DES.Create()
        Using md5 As MD5 = MD5.Create()
            ' MD5 gives 16 bytes: the first 8 become the DES key and the last 8 the IV. The same
            ' key string therefore always gives the same key and IV, which DecryptString relies
            ' on.
            Dim bytHash As Byte() = md5.ComputeHash(Encoding.UTF8.GetBytes(strKey))
            Dim bytKey(7) As Byte
            Dim bytIV(7) As Byte
            Array.Copy(bytHash, 0, bytKey, 0, 8)
            Array.Copy(bytHash, 8, bytIV, 0, 8)
            des.Key = bytKey
            des.IV = bytIV
        End Using
        ' The caller owns the returned object; both callers dispose it with Using.
        Return des
    End Function
End Class
