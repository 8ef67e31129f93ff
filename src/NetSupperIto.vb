''' <summary>
''' Reads order tables from the page shown in WebBrowser1 and writes their product rows as
''' comma-separated lines in code page 932 to a fixed-name file in the temp folder. The main loop
''' keeps the last seen order code, date and payment text across tables. Each product table then
''' writes rows that use those values. ArrayListC pairs a text with an integer for display.
''' </summary>
Public Class NetSupperIto
    Const TEMPFILE As String = "hskalist.csv"

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The file is created or emptied here, so the file exists even when no rows are written.
        Dim strTempFileName As String = System.IO.Path.GetTempPath() & TEMPFILE
        Dim fs As System.IO.FileStream = System.IO.File.Create(strTempFileName)
        fs.Close()
        Try
            Dim mElement As HtmlElement
            Dim mElement2 As HtmlElement

            Dim MyCode As String = ""
            Dim myDate As String = ""
            Dim myZyoutai As String = ""
            Dim bool As Boolean = False
            Dim myProduct As String = ""
            Dim myNumber As Long = 0
            Dim myCount As Long = 0

            ' Passing False for append overwrites any earlier content.
            Dim myWriter As New IO.StreamWriter(strTempFileName, False, System.Text.Encoding.GetEncoding(932))
            Using myWriter
                myCount = 0
                ' Tables are read in document order. A product table only sees the order values
                ' from tables that come before it.
                For Each mElement In WebBrowser1.Document.GetElementsByTagName("table")
                    If mElement.GetElementsByTagName("th").Count > 0 AndAlso mElement.GetElementsByTagName("th")(0).InnerText = "伝票番号" Then
                        MyCode = mElement.GetElementsByTagName("td")(0).InnerText
                    End If
                    If mElement.GetElementsByTagName("th").Count > 1 AndAlso mElement.GetElementsByTagName("th")(1).InnerText = "購入日時" Then
                        myDate = mElement.GetElementsByTagName("td")(1).InnerText
                        If myDate <> "" Then
                            ' Only the first 11 characters are parsed. If they are not a date,
                            ' CDate throws and the Catch below shows the message.
                            myDate = Format(CDate(myDate.Substring(0, 11)), "yyyy/MM/dd")
                        End If
                    End If
                    If mElement.GetElementsByTagName("th").Count > 4 AndAlso mElement.GetElementsByTagName("th")(4).InnerText = "お支払い方法" Then
                        myZyoutai = mElement.GetElementsByTagName("td")(4).InnerText
                        If myZyoutai <> "" Then
                            ' The code and payment text are joined into a single CSV field.
                            myZyoutai = "伝票番号:" & MyCode & "お支払い方法:" & myZyoutai
                        End If
                    End If
                    If MyCode Is Nothing Or myDate Is Nothing Or myZyoutai Is Nothing Then
                        MessageBox.Show("取込みできません、注文履歴ページがただしく選択されておりません。")
                        Exit For
                    End If
                    ' The product table's td cells are read in groups of four. myCount tracks the
                    ' position within a group and is not reset between tables.
                    If mElement.GetElementsByTagName("th").Count > 0 AndAlso mElement.GetElementsByTagName("th")(0).InnerText = "商品名" Then
                        myProduct = ""
                        For Each mElement2 In mElement.GetElementsByTagName("td")
                            If mElement.GetElementsByTagName("th")(0).InnerText = "配達料金" Or mElement2.InnerHtml = "" Then
                                Exit For
                            End If
                            ' The first cell starts a row with three zero fields, then its text
                            ' with commas trimmed from both ends.
                            If myCount = 0 Then
                                myWriter.Write("0")
                                myWriter.Write(",")
                                myWriter.Write("0")
                                myWriter.Write(",")
                                myWriter.Write("0")
                                myWriter.Write(",")
                                myWriter.Write(mElement2.InnerText.Trim(","c))
                            End If
                            ' The second cell is kept with commas and the trailing suffix removed.
                            ' It is written after the third cell's value.
                            If myCount = 1 Then
                                myProduct = mElement2.InnerText.Replace(",", "").Trim("円"c)
                            End If
                            ' This writes the row's tail. A row reads:
                            ' 0,0,0,cell1,25,cell3,cell2,85,0,payment,date.
                            If myCount = 2 Then
                                myWriter.Write(",")
                                myWriter.Write("25")
                                myWriter.Write(",")
                                myWriter.Write(mElement2.InnerText.Trim("円"c).Replace(",", ""))
                                myWriter.Write(",")
                                myWriter.Write(myProduct)
                                myWriter.Write(",")
                                myWriter.Write("85")
                                myWriter.Write(",")
                                myWriter.Write("0")
                                myWriter.Write(",")
                                myWriter.Write(myZyoutai)
                                myWriter.Write(",")
                                myWriter.Write(myDate)
                            End If
                            myCount += 1
                            ' The fourth cell writes nothing of its own. It ends the line and
                            ' starts the next group.
                            If myCount = 4 Then
                                myWriter.WriteLine()
                                myCount = 0
                            End If
                            ' Set once any cell is processed, even if no line was finished.
                            bool = True
                        Next
                    End If
                    myNumber += 1
                Next
                myWriter.Close()
            End Using
            ' The form closes only after at least one cell was read. Otherwise the same message as
            ' for a bad page is shown.
            If bool = True Then
                Me.Close()
            Else
                MessageBox.Show("取込みできません、注文履歴ページがただしく選択されておりません。")
            End If
        Catch ex As Exception
            ' Any failure, such as a missing td index or a bad date, ends the import with this
            ' message. Lines already written stay in the file.
            MessageBox.Show("取込みできません、注文履歴ページがただしく選択されておりません。")
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Closes the form without importing.
        Me.Close()
    End Sub
End Class

''' <summary>
''' Holds a text and an integer. The constructor takes the text first.
''' </summary>
Public Class ArrayListC
    Private myShortName As Integer
    Private myLongName As String

    Public Sub New(ByVal strLongName As String, ByVal strShortName As Integer)
        myShortName = strShortName
        myLongName = strLongName
    End Sub

    Public ReadOnly Property ShortName() As Integer
        Get
            Return myShortName
        End Get
    End Property

    Public ReadOnly Property LongName() As String
        Get
            Return myLongName
        End Get
    End Property

    ''' <summary>
    ''' Returns the text, so converting the object to a string yields LongName instead of the type
    ''' name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return LongName
    End Function
End Class
