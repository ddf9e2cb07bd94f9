Imports RCAddInEventVB
Imports RootPro.RootProCAD

''' <summary>
''' アドインの開始から、スタンドインのアプリケーションのイベントを通して Form1 を試す
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' アプリケーション
    ''' </summary>
    Private ReadOnly app As New RootProCADApplication()

    ''' <summary>
    ''' 開いたフォーム
    ''' </summary>
    Private ReadOnly form As Form1

    ''' <summary>
    ''' メッセージボックスに答えるタイマー
    ''' </summary>
    Private ReadOnly timers As New List(Of Timer)

    ''' <summary>
    ''' アドインを開始し、開いたフォームを得る
    ''' </summary>
    Public Sub New()
        AddIn.Start(app)
        ' xUnit builds a new instance for each test, so each test gets its own application and
        ' form. Start only creates and shows a Form1, so the newest entry in OpenForms is this
        ' test's form even if an earlier one is still listed.
        form = Application.OpenForms.OfType(Of Form1)().Last()
    End Sub

    ''' <summary>
    ''' フォームを閉じる
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Timers stop before the form closes. A timer that never found its button, such as the No
        ' timer after the window is closed, would otherwise keep scanning open forms and could
        ' click a dialog in a later test.
        timers.ForEach(Sub(timer) timer.Stop())
        form.Close()
    End Sub

    ''' <summary>
    ''' 35 のイベント、その引数と、ログの行
    ''' </summary>
    Private Shared Function AllEvents() As Object(,)
        ' Each row holds an event name, the argument raised with it and the text expected after
        ' the colon. The 35 rows follow the events' declared order, matching the 35 tree nodes.
        ' Empty text marks arguments with no item; the ShapeSettings row expects the text
        ' ShapeSettings.
        Return New Object(,) {
            {"DocumentActivated", New DocumentEventArgs(New Document("a.rpd")), "a.rpd"},
            {"DocumentAfterSave", New DocumentEventArgs(New Document("b.rpd")), "b.rpd"},
            {"DocumentBeforeSave", New DocumentBeforeSaveEventArgs(New Document("c.rpd")), "c.rpd"},
            {"DocumentOpened", New DocumentEventArgs(New Document("d.rpd")), "d.rpd"},
            {"DocumentClosed", New DocumentEventArgs(New Document("e.rpd")), "e.rpd"},
            {"CurrentLayerChanged", New CurrentLayerChangedEventArgs(New Layer("L0")), "L0"},
            {"LayerAdded", New LayerEventArgs(New Layer("L1")), "L1"},
            {"LayerChanged", New LayerChangedEventArgs(New Layer("L2")), "L2"},
            {"LayerDeleting", New LayerDeletingEventArgs(New Layer("L3")), "L3"},
            {"CurrentDrawingChanged", New CurrentDrawingChangedEventArgs(New Drawing("D0")), "D0"},
            {"DrawingAdded", New DrawingEventArgs(New Drawing("D1")), "D1"},
            {"DrawingChanged", New DrawingChangedEventArgs(New Drawing("D2")), "D2"},
            {"DrawingDeleting", New DrawingDeletingEventArgs(New Drawing("D3")), "D3"},
            {"LayoutAdded", New LayoutEventArgs(New Layout("P1")), "P1"},
            {"LayoutChanged", New LayoutChangedEventArgs(New Layout("P2")), "P2"},
            {"LayoutDeleting", New LayoutDeletingEventArgs(New Layout("P3")), "P3"},
            {"ColorsChanged", New ColorsChangedEventArgs(), ""},
            {"ColorItemChanged", New ColorItemEventArgs(New Color(5)), "5"},
            {"LinetypesChanged", New LinetypesChangedEventArgs(), ""},
            {"LinetypeItemAdded", New LinetypeItemEventArgs(New Linetype(11)), "11"},
            {"LinetypeItemChanged", New LinetypeItemEventArgs(New Linetype(12)), "12"},
            {"LinetypeItemDeleting", New LinetypeItemDeletingEventArgs(New Linetype(13)), "13"},
            {"LinewidthsChanged", New LinewidthsChangedEventArgs(), ""},
            {"LinewidthItemChanged", New LinewidthItemEventArgs(New Linewidth(21)), "21"},
            {"ShapeSettingsChanged", New ShapeSettingsEventArgs(New ShapeSettings()), "ShapeSettings"},
            {"ShapeSettingsStyleAdded", New ShapeSettingsStyleEventArgs(New ShapeSettingsStyle("S1")), "S1"},
            {"ShapeSettingsStyleChanged", New ShapeSettingsStyleEventArgs(New ShapeSettingsStyle("S2")), "S2"},
            {"ShapeSettingsStyleDeleting", New ShapeSettingsStyleDeletingEventArgs(New ShapeSettingsStyle("S3")), "S3"},
            {"CurrentShapeSettingsStyleChanged", New ShapeSettingsStyleEventArgs(New ShapeSettingsStyle("S0")), "S0"},
            {"MasterDrawComponentAdded", New MasterDrawComponentEventArgs(New MasterDrawComponent("M1")), "M1"},
            {"MasterDrawComponentDeleting", New MasterDrawComponentDeletingEventArgs(New MasterDrawComponent("M2")), "M2"},
            {"ShapeAdded", New ShapeEventArgs(New Shape(31)), "31"},
            {"ShapeChanged", New ShapeEventArgs(New Shape(32)), "32"},
            {"ShapeDelete", New ShapeEventArgs(New Shape(33)), "33"},
            {"ApplicationQuit", EventArgs.Empty, ""}}
    End Function

    ''' <summary>
    ''' イベントのログの行。ApplicationQuit だけは改行がない
    ''' </summary>
    Private Shared Function LogLine(ByVal eventName As String, ByVal item As String) As String
        ' For example, LogLine("ShapeAdded", "2") gives "Application.ShapeAdded : 2" and a line
        ' break, while ApplicationQuit ends right after the colon with no line break.
        If eventName = "ApplicationQuit" Then
            Return "Application.ApplicationQuit : "
        End If
        Return "Application." & eventName & " : " & item & Environment.NewLine
    End Function

    ''' <summary>
    ''' 名前でフォームのコントロールを探す
    ''' </summary>
    Private Function Find(Of T As Control)(ByVal name As String) As T
        ' The True argument searches nested containers too. Index 0 throws if no control has the
        ' name, so a renamed control fails here rather than in an assertion.
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' ログ
    ''' </summary>
    Private ReadOnly Property Log As String
        Get
            ' The text box is read again on each access, so tests take its length before a raise
            ' and compare only what follows.
            Return Find(Of TextBox)("eventTextBox").Text
        End Get
    End Property

    ''' <summary>
    ''' 次に開くメッセージボックスのボタンを押す
    ''' </summary>
    ''' <param name="answer">ボタンの文字列</param>
    Private Sub AnswerMessageBox(ByVal answer As String)
        ' A confirmation blocks inside the raise, so the answer comes from a Windows Forms timer.
        ' Its Tick runs on the UI thread in the dialog's own message loop, checking every 100 ms.
        Dim timer As New Timer() With {.Interval = 100}
        timers.Add(timer)
        AddHandler timer.Tick,
            Sub()
                ' ToList copies the open forms first, because a click can close one and change the
                ' collection mid-loop.
                For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    ' Only each form's direct child buttons are checked, matched on their exact
                    ' text.
                    For Each button As Button In open.Controls.OfType(Of Button)()
                        If button.Text = answer Then
                            ' The timer stops before the click, so one timer answers exactly one
                            ' dialog and never a later one.
                            timer.Stop()
                            button.PerformClick()
                            Return
                        End If
                    Next
                Next
            End Sub
        timer.Start()
    End Sub

    <Fact>
    Public Sub StartOpensTheTreeAllTickedAndLogsARaisedEvent()
        Dim root As TreeNode = Find(Of TreeView)("eventTreeView").Nodes(0)
        Assert.Equal("イベント", form.Text)
        Assert.Equal("Application", root.Text)
        Assert.Equal(35, root.Nodes.Count)
        ' `And` evaluates both sides, so the root must be both ticked and expanded.
        Assert.True(root.Checked And root.IsExpanded)
        Assert.All(root.Nodes.Cast(Of TreeNode)(), Sub(node) Assert.True(node.Checked))
        Assert.Equal("", Log)

        ' Raise runs the form's handlers synchronously, so the log can be read straight after it.
        app.Raise("LayerAdded", New LayerEventArgs(New Layer("L1")))

        Assert.Equal("Application.LayerAdded : L1" & Environment.NewLine, Log)
    End Sub

    <Fact>
    Public Sub EachEventLogsItsLineAndAMissingItemGivesTheBarePrefix()
        Dim events As Object(,) = AllEvents()
        For i As Integer = 0 To events.GetLength(0) - 1
            ' Taking the length first isolates this event's line from the lines already logged.
            Dim before As Integer = Log.Length
            ' DocumentBeforeSave waits on a confirmation; answering Yes lets the loop go on, and a
            ' later test shows Yes leaves Cancel as it was.
            If events(i, 0) = "DocumentBeforeSave" Then
                AnswerMessageBox("Yes")
            End If
            app.Raise(events(i, 0), events(i, 1))
            Assert.Equal(LogLine(events(i, 0), events(i, 2)), Log.Substring(before))
        Next

        Dim length As Integer = Log.Length
        ' A null item still logs the prefix, the separator and the line break, with nothing
        ' between them.
        app.Raise("LayoutChanged", New LayoutChangedEventArgs(Nothing))
        Assert.Equal("Application.LayoutChanged : " & Environment.NewLine, Log.Substring(length))
    End Sub

    <Fact>
    Public Sub UntickingANodeStopsItsEventAndTickingResumesItOnce()
        ' The node is found by its text, so the test doesn't depend on the tree's order.
        Dim node As TreeNode = Find(Of TreeView)("eventTreeView").Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "ShapeAdded")

        node.Checked = False
        app.Raise("ShapeAdded", New ShapeEventArgs(New Shape(1)))
        Assert.Equal("", Log)

        node.Checked = True
        app.Raise("ShapeAdded", New ShapeEventArgs(New Shape(2)))
        ' Exactly one line shows that ticking again makes the event log once, not twice.
        Assert.Equal(LogLine("ShapeAdded", "2"), Log)
    End Sub

    <Fact>
    Public Sub UntickingTheRootStopsEveryEventAndTickingResumesEachOnce()
        Dim root As TreeNode = Find(Of TreeView)("eventTreeView").Nodes(0)
        Dim events As Object(,) = AllEvents()

        ' Answers the one box that DocumentBeforeSave asks once it is ticked again.
        AnswerMessageBox("Yes")
        ' Only the root is unticked here; the empty log after all 35 raises shows that this alone
        ' stops every event.
        root.Checked = False
        For i As Integer = 0 To events.GetLength(0) - 1
            app.Raise(events(i, 0), events(i, 1))
        Next
        Assert.Equal("", Log)

        root.Checked = True
        Dim expected As String = ""
        For i As Integer = 0 To events.GetLength(0) - 1
            ' ApplicationQuit is the last row, so its line without a break ends the expected text.
            app.Raise(events(i, 0), events(i, 1))
            expected &= LogLine(events(i, 0), events(i, 2))
        Next
        Assert.Equal(expected, Log)
    End Sub

    <Fact>
    Public Sub ConfirmingASaveCancelsItOnNoAndLeavesCancelOnYes()
        Dim e As New DocumentBeforeSaveEventArgs(New Document("a.rpd"))
        ' Answering No sets Cancel to true.
        AnswerMessageBox("No")
        app.Raise("DocumentBeforeSave", e)
        Assert.True(e.Cancel)
        ' The event is logged even when the save is cancelled.
        Assert.Equal(LogLine("DocumentBeforeSave", "a.rpd"), Log)

        ' With Yes, Cancel keeps its incoming value: false stays false and an earlier true is not
        ' reset.
        For Each cancelled As Boolean In {False, True}
            e = New DocumentBeforeSaveEventArgs(New Document("a.rpd")) With {.Cancel = cancelled}
            AnswerMessageBox("Yes")
            app.Raise("DocumentBeforeSave", e)
            Assert.Equal(cancelled, e.Cancel)
        Next

        ' Once the window is closed, a save is neither asked about nor cancelled.
        form.Close()
        e = New DocumentBeforeSaveEventArgs(New Document("a.rpd"))
        ' With the window closed, no dialog appears for this No timer to answer; it keeps running
        ' until Dispose stops it.
        AnswerMessageBox("No")
        app.Raise("DocumentBeforeSave", e)
        Assert.False(e.Cancel)
    End Sub

End Class
