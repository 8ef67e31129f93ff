' Declares part of a Windows Forms form class. A Dispose override releases the designer-managed
' components before the base form cleans up. The controls are declared next: a tab page, panels,
' split containers, group boxes, three data grids, a year spinner, two check boxes and printing
' controls. The class closes with private fields for an OLE DB connection and adapter and for
' string, flag and counter state.
Imports Musashi.Utils
Imports Musashi.IO
Imports HouseKeepAccountBook2008.SavedData
Imports HouseKeepAccountBook2008.GlobalData
Imports System.Data.OleDb
Imports Scheduler.SchedulerEventArgs
Imports System.Diagnostics
Imports Scheduler

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMainIncome
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer registered no components, so the check avoids
        ' a null reference; disposing is False when called from finalization, where managed
        ' objects must not be touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, so the form's own window handle and child controls are
        ' released even when there is nothing to dispose above.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls through Handles clauses, and Friend makes
    ''' them reachable from other code in the same assembly.
    ''' </summary>
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents tbSalary As System.Windows.Forms.TabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkFistHalf2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkLaterHalf2 As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridView5 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView4 As System.Windows.Forms.DataGridView
    Friend WithEvents PrintControl2 As Musashi.RprtNET.PrintControl
    Friend WithEvents PrintPreviewDialog2 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents txtYear2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer6 As System.Windows.Forms.SplitContainer

    ''' <summary>
    ''' Dim at class level makes these fields Private; they hold Nothing, False or 0 until some
    ''' member assigns them, and cn and da are not created here.
    ''' </summary>
    Dim strTb As String
    Dim cn As OleDbConnection
    Dim da As OleDbDataAdapter
    Dim strToday As String
    Dim strYear As String
    Dim strMonth As String
    Dim bTab As Boolean
    Dim iPageNumber As Integer
    Dim iReport As Integer
    Dim strReport As String
    Dim strKubun As String
    Dim autoCompList As AutoCompleteStringCollection
    Dim bColmnSize As Boolean
    Dim iRowCount As Integer

End Class
