''' <summary>
''' Del on a grid asks before deleting through the grid's UserDeletingRow handler. Mono's
''' DataGridView removes the row on Del without raising that event, so the pages take the key
''' here (ProcessCmdKey) and run the handler first, as Windows does.
''' </summary>
Module GridDeleteKey
    Public Function ProcessDeleteKey(ByVal grid As DataGridView, ByVal keyData As Keys, ByVal handler As DataGridViewRowCancelEventHandler) As Boolean
        If keyData <> Keys.Delete OrElse Not grid.ContainsFocus OrElse grid.CurrentRow Is Nothing Then
            Return False
        End If
        Dim ev As New DataGridViewRowCancelEventArgs(grid.CurrentRow)
        handler(grid, ev)
        If Not ev.Cancel Then CType(ev.Row.DataBoundItem, DataRowView).Delete()
        Return True
    End Function
End Module
