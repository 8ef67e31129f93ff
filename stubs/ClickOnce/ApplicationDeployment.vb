' Stand-in for ClickOnce's System.Deployment.Application.ApplicationDeployment, which Mono
' lacks: the program is taken as installed by ClickOnce. DataDirectory is the folder named by
' the environment variable HKAB_DATADIR (default: HouseKeepAccountBook2008\Data\Data under the
' user's local application data), written with backslashes as Windows gives it.
Namespace Global.System.Deployment.Application

    Public Class ApplicationDeployment

        Private Shared ReadOnly objCurrent As New ApplicationDeployment

        Public Shared ReadOnly Property CurrentDeployment As ApplicationDeployment
            Get
                Return objCurrent
            End Get
        End Property

        Public ReadOnly Property DataDirectory As String
            Get
                Dim dir As String = Environment.GetEnvironmentVariable("HKAB_DATADIR")
                If String.IsNullOrEmpty(dir) Then
                    dir = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "HouseKeepAccountBook2008", "Data", "Data")
                End If
                IO.Directory.CreateDirectory(dir)
                Return dir.Replace("/", "\")
            End Get
        End Property

    End Class

End Namespace
