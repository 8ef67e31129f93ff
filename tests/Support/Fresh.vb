Imports System.IO
Imports Microsoft.Win32

''' <summary>A fresh data folder and registry key for a test, and the way in through the login.</summary>
Public Module Fresh
    ''' <summary>The program's own databases, as its build places them.</summary>
    Public ReadOnly Property ProgramData As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DATA")

    ''' <summary>
    ''' Empties the registry key and points the ClickOnce data folder at a new folder; returns the
    ''' folder where the databases go (two levels above the data directory, as the program cuts it).
    ''' </summary>
    Public Function Start() As String
        Registry.CurrentUser.DeleteSubKeyTree("Software\melnedor\ACCOUNTBOOK_2005", False)
        Dim root As String = Path.Combine(Path.GetTempPath(), "hkab-tests", Guid.NewGuid.ToString("N"))
        Environment.SetEnvironmentVariable("HKAB_DATADIR", Path.Combine(root, "Data", "Data"))
        Directory.CreateDirectory(root)
        For Each db As String In Directory.GetFiles(ProgramData, "*.mdb")
            File.Copy(db, Path.Combine(root, Path.GetFileName(db)))
        Next
        Return root
    End Function

    ''' <summary>
    ''' Registers a user on a fresh start, as a user does, answers the licence dialog with
    ''' 後で登録する, and returns MainWindow with its connection strings set.
    ''' </summary>
    Public Function Login() As HouseKeepAccountBook2008.MainWindow
        Start()
        Dim logon As New HouseKeepAccountBook2008.frmLogon
        logon.Show()
        logon.UserId.Text = "taro"
        logon.Password.Text = "pw"
        logon.txtcheckPass.Text = "pw"
        Answer(Sub(f) CType(f, HouseKeepAccountBook2008.frmRegisterInfo).btnAfter.PerformClick())
        logon.Ok.PerformClick()
        Pump()
        Return Application.OpenForms.OfType(Of HouseKeepAccountBook2008.MainWindow).Single()
    End Function
End Module
