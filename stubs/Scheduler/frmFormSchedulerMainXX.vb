' Stand-in for the Scheduler library's scheduler page, which cannot be had here: a plain page
' that keeps the connection string it is given. It does not rebuild the scheduler.
Namespace Global.Scheduler

    Public Class frmFormSchedulerMainXX
        Inherits Form

        Private strCon As String
        Private ReadOnly lblCon As New Label

        Public Sub New()
            Text = "スケジュール管理"
            lblCon.Dock = DockStyle.Top
            lblCon.AutoSize = False
            lblCon.Height = 40
            Controls.Add(lblCon)
        End Sub

        Public Sub SetCon(ByVal con As String)
            strCon = con
            lblCon.Text = "スケジュール: " & con.Split(";"c)(1)
        End Sub

        Public ReadOnly Property ConnectionString As String
            Get
                Return strCon
            End Get
        End Property

    End Class

End Namespace
