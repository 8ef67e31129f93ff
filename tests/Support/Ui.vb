Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs test bodies on one STA thread that owns every form, and answers the modal dialogs that
''' open on it (MessageBox and ShowDialog forms), recording their text, so that no test can hang.
''' </summary>
Public Module Ui
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private uiThread As Thread
    Private stuck As Boolean
    Private ReadOnly answers As New Queue(Of Action(Of Form))
    Private ReadOnly handled As New HashSet(Of Form)
    Private WithEvents timer As Windows.Forms.Timer

    ''' <summary>The title and text of each modal dialog seen, in order.</summary>
    Public ReadOnly Property Seen As New List(Of String)

    ''' <summary>Runs the body on the UI thread and waits for it; its failure fails the test.</summary>
    Public Sub Run(ByVal body As Action)
        If stuck Then
            Throw New TimeoutException("the UI thread is still held by an earlier test")
        End If
        If uiThread Is Nothing Then
            uiThread = New Thread(AddressOf Loop_) With {.IsBackground = True}
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.Start()
        End If
        Dim failure As Exception = Nothing
        Using finished As New ManualResetEventSlim
            work.Add(Sub()
                         Try
                             Seen.Clear()
                             answers.Clear()
                             body()
                         Catch ex As Exception
                             failure = ex
                         Finally
                             For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                 f.Dispose()
                             Next
                             DrainQuit()
                             finished.Set()
                         End Try
                     End Sub)
            If Not finished.Wait(TimeSpan.FromMinutes(1)) Then
                stuck = True
                Throw New TimeoutException("UI thread did not finish")
            End If
        End Using
        If failure IsNot Nothing Then
            Throw New Exception(failure.Message, failure)
        End If
    End Sub

    ''' <summary>
    ''' MainWindow ends the application when it is disposed; a message loop takes the quit that
    ''' leaves, so that the next test's dialogs run their own loops.
    ''' </summary>
    Public Sub DrainQuit()
        Dim context As New ApplicationContext
        Dim stopper As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler stopper.Tick, Sub() context.ExitThread()
        stopper.Start()
        Application.Run(context)
        stopper.Dispose()
    End Sub

    Private Sub Loop_()
        timer = New Windows.Forms.Timer With {.Interval = 50}
        timer.Start()
        For Each body As Action In work.GetConsumingEnumerable()
            body()
        Next
    End Sub

    ''' <summary>The next modal dialog that opens gets this answer (run once it shows).</summary>
    Public Sub Answer(ByVal handler As Action(Of Form))
        answers.Enqueue(handler)
    End Sub

    ''' <summary>The next modal dialog is a message box answered with this button.</summary>
    Public Sub AnswerMessage(ByVal result As DialogResult)
        Answer(Sub(f) f.DialogResult = result)
    End Sub

    ''' <summary>
    ''' The next modal dialog is a print preview: closed once it has drawn its pages, whose images
    ''' are copied into pages when it is given.
    ''' </summary>
    Public Sub AnswerPreview(Optional ByVal pages As List(Of Bitmap) = Nothing)
        Answer(Sub(f)
                   Pump(500)
                   If pages IsNot Nothing Then
                       ' Mono's preview control keeps the images it shows in page_infos.
                       Dim control As PrintPreviewControl = CType(f, PrintPreviewDialog).PrintPreviewControl
                       Dim infos As Object = GetType(PrintPreviewControl).GetField("page_infos", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(control)
                       For Each info As Printing.PreviewPageInfo In CType(infos, IEnumerable)
                           pages.Add(New Bitmap(info.Image))
                       Next
                   End If
                   f.Close()
               End Sub)
    End Sub

    ''' <summary>Presses Del on a grid row, through the key handling the program's page sees.</summary>
    Public Sub PressDel(ByVal grid As DataGridView, ByVal row As Integer)
        grid.Focus()
        grid.CurrentCell = grid.Rows(row).Cells(1)
        grid.PreProcessMessage(Message.Create(grid.Handle, &H100, New IntPtr(Keys.Delete), IntPtr.Zero))
    End Sub

    ''' <summary>Shows a tab as a click on it does (the pages act on the tab control's Click).</summary>
    Public Sub ClickTab(ByVal tabs As TabControl, ByVal index As Integer)
        tabs.SelectedIndex = index
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tabs, {EventArgs.Empty})
    End Sub

    ''' <summary>Lets the forms handle their pending messages.</summary>
    Public Sub Pump(Optional ByVal milliseconds As Integer = 100)
        Dim until As Date = Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While Now < until
    End Sub

    ''' <summary>The text a message box shows, or the caption of another form.</summary>
    Public Function TextOf(ByVal f As Form) As String
        Dim field As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If field IsNot Nothing Then
            Return f.Text & "|" & CStr(field.GetValue(f))
        End If
        Return f.Text
    End Function

    Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
        ' A dialog that has closed may be shown again (a page keeps its preview dialog).
        handled.RemoveWhere(Function(f) Not f.Visible)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal AndAlso f.Visible AndAlso Not handled.Contains(f) Then
                handled.Add(f)
                Seen.Add(TextOf(f))
                Dim handler As Action(Of Form)
                If answers.Count > 0 Then
                    handler = answers.Dequeue()
                Else
                    handler = Sub(d) d.DialogResult = DialogResult.Cancel
                End If
                ' Answered from the message queue, outside this tick, so that a dialog the
                ' answer opens is answered in its turn.
                f.BeginInvoke(New Action(Sub() handler(f)))
            End If
        Next
    End Sub
End Module
