''' <summary>
''' Works as a menu form where each handler opens one management form as a modal dialog. Every
''' handler creates a new form, places it one pixel right of and below Panel1's location, waits in
''' ShowDialog until the user closes it, then disposes it. Two handlers share frmMasterCatg: they
''' pass "Income" or "Pay" to SetKubun and set a matching title, so one form handles both kinds of
''' item. No state is shared between clicks, because each click makes a new instance.
''' </summary>
Public Class frmManage

    Private Sub callUnit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim f As New frmItemUnit
        ' The offset is (1, 1) from Panel1's Location. For example, with Panel1 at (10, 40) the
        ' dialog's Location becomes (11, 41).
        f.Location = New Point(Me.Panel1.Location.X + 1, Me.Panel1.Location.Y + 1)
        ' ShowDialog blocks this handler until the dialog closes, so the lines after it run only
        ' once the user has finished.
        f.ShowDialog()
        f.BringToFront()
        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so Dispose frees
        ' its window resources. The instance must not be used after this line.
        f.Dispose()
    End Sub

    Private Sub callItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim f As New frmMasterCatg
        f.Location = New Point(Me.Panel1.Location.X + 1, Me.Panel1.Location.Y + 1)
        f.ShowDialog()
        f.BringToFront()
        f.Dispose()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim f As New frmPerson
        f.Location = New Point(Me.Panel1.Location.X + 1, Me.Panel1.Location.Y + 1)
        f.ShowDialog()
        f.BringToFront()
        f.Dispose()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim f As New frmAccountList
        f.Location = New Point(Me.Panel1.Location.X + 1, Me.Panel1.Location.Y + 1)
        f.ShowDialog()
        f.BringToFront()
        f.Dispose()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim f As New frmVender
        f.Location = New Point(Me.Panel1.Location.X + 1, Me.Panel1.Location.Y + 1)
        f.ShowDialog()
        f.BringToFront()
        f.Dispose()
    End Sub

    Private Sub callItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim f As New frmMasterCatg
        ' SetKubun and Text must be set before ShowDialog. The call blocks, so anything set after
        ' it would take effect only once the dialog had closed. The title means income item master
        ' registration.
        f.SetKubun("Income")
        f.Text = "収入項目マスター登録"
        f.Location = New Point(Me.Panel1.Location.X + 1, Me.Panel1.Location.Y + 1)
        f.ShowDialog()
        f.BringToFront()
        f.Dispose()


    End Sub

    Private Sub callUnit_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim f As New frmItemUnit
        f.Location = New Point(Me.Panel1.Location.X + 1, Me.Panel1.Location.Y + 1)
        f.ShowDialog()
        f.BringToFront()
        f.Dispose()
    End Sub

    Private Sub GraphicalButtonCtrl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim f As New frmMasterCatg
        ' This is the same form as the income handler, switched to "Pay" and given a title for
        ' payment items.
        f.SetKubun("Pay")
        f.Text = "支出項目マスター登録"
        f.Location = New Point(Me.Panel1.Location.X + 1, Me.Panel1.Location.Y + 1)
        f.ShowDialog()
        f.BringToFront()
        f.Dispose()
    End Sub

    Private Sub GraphicalButtonCtrl2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphicalButtonCtrl2.Click
        Dim f As New frmOnlineMaster
        f.Location = New Point(Me.Panel1.Location.X + 1, Me.Panel1.Location.Y + 1)
        f.ShowDialog()
        f.BringToFront()
        f.Dispose()
    End Sub

    Private Sub GraphicalButtonCtrl3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphicalButtonCtrl3.Click
        Dim f As New frmOnlineUser
        f.Location = New Point(Me.Panel1.Location.X + 1, Me.Panel1.Location.Y + 1)
        f.ShowDialog()
        f.BringToFront()
        f.Dispose()
    End Sub

    Private Sub GraphicalButtonCtrl4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim f As New frmSalaryDetail
        f.Location = New Point(Me.Panel1.Location.X + 1, Me.Panel1.Location.Y + 1)
        f.ShowDialog()
        f.BringToFront()
        f.Dispose()
    End Sub

    Private Sub GraphicalButtonCtrl5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' frmSalaryDetail2 is opened the same way as frmSalaryDetail, and nothing here passes it
        ' data.
        Dim f As New frmSalaryDetail2
        f.Location = New Point(Me.Panel1.Location.X + 1, Me.Panel1.Location.Y + 1)
        f.ShowDialog()
        f.BringToFront()
        f.Dispose()
    End Sub
End Class
