' A data-entry form for one gift record, either a gift given or a gift received, with its partner,
' date, goods, amount and note. Before showing the form, the caller sets the mode with SetKubun
' and, when editing, the record id with SetParm, because the Load handler reads both. The form and
' ComDataProc exchange values through an ArrayList in a fixed order: kind, name, date, goods,
' amount, note, plus the id when updating. Registering a record clears the fields afterwards,
' while editing one saves it and leaves the fields as they are.
Imports System.Data.OleDb
Public Class frmGiftSub
    Private cn As OleDbConnection
    Private da As OleDbDataAdapter
    Private iItemNo As String
    Private strName As String
    Private strToday As String
    Private strId As Int32
    ''' <summary>
    ''' The mode flag. Only "Ins" means a new record, and any other value, including this empty
    ''' default, makes Load fetch an existing record.
    ''' </summary>
    Private strKubun As String = ""
    Private bLoad As Boolean
    Private Const CONNSTRING As String = "Provider =Microsoft.Jet.OLEDB.4.0; Data Source =D:\HS\data\ACCOUNT BOOK\DATA\M.MDB;Persist Security Info= False"

    Sub New()
        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Must be called before the form loads in edit mode, since QueryMainDtl reads strId during
    ''' Load.
    ''' </summary>
    Public Sub SetParm(ByVal pId As Int32)
        strId = pId
    End Sub
    Public Sub SetKubun(ByVal pKubun As String)
        strKubun = pKubun
    End Sub

    ''' <summary>
    ''' Stops at the first empty required field in the order partner, date, amount, goods, so the
    ''' user sees only one message at a time. Note is optional.
    ''' </summary>
    Function InputCheck() As Boolean

        If txtName.Text = "" Then
            MessageBox.Show("相手を入力してください", "入力不足")
            Return False
        End If

        If txtDate.Text = "" Then
            MessageBox.Show("日付を入力してください", "入力不足")
            Return False
        End If
        If txtAmount.Text = "" Then
            MessageBox.Show("金額を入力してください", "入力不足")
            Return False
        End If
        If txtGoods.Text = "" Then
            MessageBox.Show("商品名を入力してください", "入力不足")
            Return False
        End If

        Return True
    End Function


    ''' <summary>
    ''' Edit mode fills the controls before the button caption changes to save. Insert mode starts
    ''' with the fields as the designer left them.
    ''' </summary>
    Private Sub frmMainInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If strKubun = "Ins" Then
            btnCommit.Text = "登録"
        Else
            QueryMainDtl()
            btnCommit.Text = "保存"
        End If
    End Sub

    Private Sub txtC4_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Lets only digits and backspace through; the similar handler below also lets "/" through
        ' for dates.
        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub
    Private Sub QueryMainDtl()
        Dim ComDataProc As New ComDataProc
        Dim cn As OleDbConnection
        Dim wsql As String
        Dim rsAns As ArrayList

        rsAns = New System.Collections.ArrayList
        ' Relies on ComDataProc filling at least six items in the fixed order, because the lines
        ' below index positions 0 to 5 directly.
        ComDataProc.GiftQueryMainDtl(strId, rsAns)

        ' Any kind other than the gift-given text selects the second radio button.
        If rsAns.Item(0) = "贈り物" Then
            rbtnKubun.Checked = True
        Else
            rbnKubun2.Checked = True
        End If


        txtName.Text = IIf(rsAns.Item(1) Is DBNull.Value, "", rsAns.Item(1))
        ' A null date shows today's date rather than a blank, and a null partner or goods shows an
        ' empty string.
        txtDate.Text = IIf(rsAns.Item(2) Is DBNull.Value, Today, rsAns.Item(2))
        txtGoods.Text = IIf(rsAns.Item(3) Is DBNull.Value, "", rsAns.Item(3))
        ' A null amount becomes 0, and the amount is shown in the current culture's currency
        ' format.
        txtAmount.Text = Format(IIf(rsAns.Item(4) Is DBNull.Value, 0, rsAns.Item(4)), "c")
        txtNote.Text = IIf(rsAns.Item(5) Is DBNull.Value, " ", rsAns.Item(5))

    End Sub

    Private Sub txtC7_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> vbBack And e.KeyChar <> "/" Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Parses the text as a date, but the result always uses the current year with a zero-padded
    ''' month and day. For example, "2019/3/5" gives the current year followed by "/03/05". Text
    ''' that cannot be parsed shows an example date and returns an empty string.
    ''' </summary>
    Function conDate(ByVal prmDay As String) As String
        Dim cnvDate As String
        Dim prmYear As String
        Dim prmMonth As String
        Dim prmDd As String

        Try
            prmYear = CDate(prmDay).Year
            prmMonth = CDate(prmDay).Month
            prmDd = CDate(prmDay).Day
            prmMonth = IIf(Len(prmMonth) < 2, "0" & prmMonth, prmMonth)
            prmDd = IIf(Len(prmDd) < 2, "0" & prmDd, prmDd)
            cnvDate = Today.Year & "/" & prmMonth & "/" & prmDd

            conDate = cnvDate
            Return cnvDate

        Catch e As Exception
            prmMonth = Today.Month
            prmMonth = IIf(Len(prmMonth) < 2, "0" & prmMonth, prmMonth)
            cnvDate = Today.Year & "/" & prmMonth & "/01"
            Call MessageBox.Show("日付の入力は必ず(YYYY/MM/DD)形式で入力してください。例：" & cnvDate, "入力エラー")
            Return ""

        End Try
    End Function

    Private Sub txtC4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtGoods_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGoods.TextChanged

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub SaveItem()
        Dim wsql As String
        Dim rsAns As ArrayList
        Dim RetInt As Boolean

        If Not InputCheck() Then
            Exit Sub
        End If

        Dim ComDataProc As New ComDataProc
        rsAns = New System.Collections.ArrayList

        Try
            ' The kind is stored as literal text here, whereas the update path takes the radio
            ' buttons' captions instead.
            If rbtnKubun.Checked Then
                rsAns.Add("贈り物")
            Else
                rsAns.Add("頂き物")
            End If

            rsAns.Add(txtName.Text)
            rsAns.Add(txtDate.Text)
            rsAns.Add(txtGoods.Text)
            rsAns.Add(txtAmount.Text)
            ' An empty note is sent as a single space, the same as on update.
            rsAns.Add(IIf(txtNote.Text = "", " ", txtNote.Text))

            RetInt = ComDataProc.InsertGift(rsAns)

            ' The fields are cleared only when InsertGift reports success, so a failed insert
            ' keeps the user's input.
            If RetInt Then
                txtName.Text = ""
                txtGoods.Text = ""
                txtNote.Text = ""
                txtAmount.Text = ""
                txtDate.Text = Today
            End If

        Catch ex As Exception
            If cn IsNot Nothing Then cn.Close()
            MessageBox.Show(ex.Message, "エラー通知")
        End Try
    End Sub
    Private Sub btnCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommit.Click
        Dim cn As OleDbConnection
        Dim wsql As String
        Dim rsAns As ArrayList
        Dim rstComNo As ArrayList

        If strKubun = "Ins" Then
            Call SaveItem()
        Else
            Dim ComDataProc As New ComDataProc

            rsAns = New System.Collections.ArrayList

            If Not InputCheck() Then
                Exit Sub
            End If

            ' Update mode sends the radio button caption as the kind, so the caption text must
            ' match what the data layer stores.
            If rbtnKubun.Checked Then
                rsAns.Add(rbtnKubun.Text)
            Else
                rsAns.Add(rbnKubun2.Text)
            End If
            rsAns.Add(txtName.Text)
            rsAns.Add(txtDate.Text)
            rsAns.Add(txtGoods.Text)
            ' Update mode insists on a numeric amount and converts it with CInt. Insert mode sends
            ' the amount text unchanged.
            If Not IsNumeric(txtAmount.Text) Then
                MessageBox.Show("金額は数値で入力してください", "入力エラー")
                Exit Sub
            End If
            rsAns.Add(CInt(txtAmount.Text))
            rsAns.Add(IIf(txtNote.Text = "", " ", txtNote.Text))
            ' The record id goes last as the seventh item, after the six fields.
            rsAns.Add(strId)
            ComDataProc.UpdateGift(rsAns)


        End If
    End Sub

    Private Sub txtAmount_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmount.Leave
        Dim prmZ7 As Integer

        ' Non-numeric or empty text is left untouched. Numeric text such as "1500" is reformatted
        ' as currency when the user leaves the box.
        If Not IsNumeric(txtAmount.Text) Then
            Exit Sub

        End If

        If txtAmount.Text <> "" Then
            prmZ7 = txtAmount.Text
            txtAmount.Text = Format(prmZ7, "c")
        End If
    End Sub
End Class
