' Logs events raised by the RootProCAD host application into a text box, and uses a checkable tree
' to choose which events are listened to. The constructor keeps the host in a field. On load, the
' form builds one root node with one child per event and ticks every child. Each tick runs
' eventTreeView_AfterCheck, which adds or removes the matching app_ handler on that field, so the
' tree state and the subscriptions stay in step. Each handler formats one line,
' "Application.<event> : <detail>", and appends it while the text box is not disposed. The
' DocumentBeforeSave handler also asks the user and can cancel the save, and closing the form
' unticks every child so that all handlers are removed through the same path.
Imports RootPro.RootProCAD

''' <summary>
''' イベントの情報を表示するフォーム
''' </summary>
Public Class Form1

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="app">アプリケーション</param>
    Public Sub New(ByVal app As RootProCADApplication)
        ' The field is set before InitializeComponent, so it already holds the host when any
        ' designer-wired event runs. eventTreeView_AfterCheck subscribes through this field, so an
        ' app of Nothing would make the first tick throw when AddHandler reaches for its event.
        Me.app = app
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' フォームのロード
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Inside this method the local name app is this root TreeNode and hides the app field. The
        ' root's text "Application" is what eventTreeView_AfterCheck matches to pass ticks down to
        ' the children.
        Dim app As TreeNode = Me.eventTreeView.Nodes.Add("Application")
        ' The root is ticked while it has no children yet, so the cascade in
        ' eventTreeView_AfterCheck finds nothing to set. No event is subscribed here; that happens
        ' in the loop below.
        app.Checked = True
        ' Each child's text must equal a Case label in eventTreeView_AfterCheck exactly, because
        ' that text alone picks the host event to hook. A node whose text matches no Case still
        ' shows a check box, but ticking it does nothing. Thirty-five events are listed, from here
        ' through ApplicationQuit.
        app.Nodes.Add("DocumentActivated")
        app.Nodes.Add("DocumentAfterSave")
        app.Nodes.Add("DocumentBeforeSave")
        app.Nodes.Add("DocumentOpened")
        app.Nodes.Add("DocumentClosed")
        app.Nodes.Add("CurrentLayerChanged")
        app.Nodes.Add("LayerAdded")
        app.Nodes.Add("LayerChanged")
        app.Nodes.Add("LayerDeleting")
        app.Nodes.Add("CurrentDrawingChanged")
        app.Nodes.Add("DrawingAdded")
        app.Nodes.Add("DrawingChanged")
        app.Nodes.Add("DrawingDeleting")
        app.Nodes.Add("LayoutAdded")
        app.Nodes.Add("LayoutChanged")
        app.Nodes.Add("LayoutDeleting")
        app.Nodes.Add("ColorsChanged")
        app.Nodes.Add("ColorItemChanged")
        app.Nodes.Add("LinetypesChanged")
        app.Nodes.Add("LinetypeItemAdded")
        app.Nodes.Add("LinetypeItemChanged")
        app.Nodes.Add("LinetypeItemDeleting")
        app.Nodes.Add("LinewidthsChanged")
        app.Nodes.Add("LinewidthItemChanged")
        app.Nodes.Add("ShapeSettingsChanged")
        app.Nodes.Add("ShapeSettingsStyleAdded")
        app.Nodes.Add("ShapeSettingsStyleChanged")
        app.Nodes.Add("ShapeSettingsStyleDeleting")
        app.Nodes.Add("CurrentShapeSettingsStyleChanged")
        app.Nodes.Add("MasterDrawComponentAdded")
        app.Nodes.Add("MasterDrawComponentDeleting")
        app.Nodes.Add("ShapeAdded")
        app.Nodes.Add("ShapeChanged")
        app.Nodes.Add("ShapeDelete")
        app.Nodes.Add("ApplicationQuit")
        ' New nodes start unticked, so each child changes state exactly once here. That runs
        ' eventTreeView_AfterCheck once per node, which adds that event's handler, so right after
        ' load all 35 events are logged.
        For Each node As TreeNode In app.Nodes
            node.Checked = True
        Next

        ' Expands the root so every event's check box is visible without the user opening the
        ' tree.
        Me.eventTreeView.ExpandAll()

    End Sub

    ''' <summary>
    ''' フォームのクローズ
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Unticking each node runs eventTreeView_AfterCheck, which removes that event's handler,
        ' so the closed form no longer logs or asks before the host saves.
        For Each node As TreeNode In Me.eventTreeView.Nodes(0).Nodes
            ' Only the children are unticked; the root keeps its tick, so the root Case does not
            ' run and no child is visited twice.
            node.Checked = False
        Next
    End Sub

    ''' <summary>
    ''' アプリケーションの終了
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_ApplicationQuit(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Handlers are removed when a node is unchecked or the form closes. This check still skips
        ' the write if the text box is disposed while a handler is attached.
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText("Application.ApplicationQuit : ")
        End If
    End Sub

    ''' <summary>
    ''' カレントドキュメントの変更
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_CurrentDrawingChanged(ByVal sender As Object, ByVal e As RootPro.RootProCAD.CurrentDrawingChangedEventArgs)
        ' Only the new current drawing is logged; the drawing that stopped being current is not
        ' shown. When NewCurrentDrawing is Nothing, the line ends right after the colon:
        ' "Application.CurrentDrawingChanged : ".
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.CurrentDrawingChanged : ")
        If e.NewCurrentDrawing Is Nothing = False Then
            sb.Append(e.NewCurrentDrawing.Name)
        End If
        ' AppendLine runs in both branches, so every event takes exactly one line of the text box,
        ' even when no name is available.
        sb.AppendLine()
        ' Every handler here ends with this guard. Appending to a disposed control would throw
        ' inside the host's event call, so the write is skipped instead.
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' ドキュメントの追加
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_DrawingAdded(ByVal sender As Object, ByVal e As RootPro.RootProCAD.DrawingEventArgs)
        ' Worked example: adding a drawing named D1 produces "Application.DrawingAdded : D1"
        ' followed by a line break.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.DrawingAdded : ")
        If e.Drawing Is Nothing = False Then
            sb.Append(e.Drawing.Name)
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' ドキュメントの変更
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_DrawingChanged(ByVal sender As Object, ByVal e As RootPro.RootProCAD.DrawingChangedEventArgs)
        ' The args are DrawingChangedEventArgs, but only Drawing is read, so the log names the
        ' drawing and says nothing about what changed in it.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.DrawingChanged : ")
        If e.Drawing Is Nothing = False Then
            sb.Append(e.Drawing.Name)
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' ドキュメントの削除
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_DrawingDeleting(ByVal sender As Object, ByVal e As RootPro.RootProCAD.DrawingDeletingEventArgs)
        ' Only e.Drawing is read and nothing on e is set, so this handler has no effect on the
        ' deletion itself; it only records the name.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.DrawingDeleting : ")
        If e.Drawing Is Nothing = False Then
            sb.Append(e.Drawing.Name)
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' レイアウトの追加
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_LayoutAdded(ByVal sender As Object, ByVal e As RootPro.RootProCAD.LayoutEventArgs)
        ' Layouts are logged by Name, like drawings and layers. A layout of Nothing leaves just
        ' the prefix on the line.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.LayoutAdded : ")
        If e.Layout Is Nothing = False Then
            sb.Append(e.Layout.Name)
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' レイアウトの変更
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_LayoutChanged(ByVal sender As Object, ByVal e As RootPro.RootProCAD.LayoutChangedEventArgs)
        ' Reads only e.Layout from the LayoutChangedEventArgs; the kind of change is not logged.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.LayoutChanged : ")
        If e.Layout Is Nothing = False Then
            sb.Append(e.Layout.Name)
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' レイアウトの削除
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_LayoutDeleting(ByVal sender As Object, ByVal e As RootPro.RootProCAD.LayoutDeletingEventArgs)
        ' Like the other deleting handlers, this reads the layout's name and leaves e untouched.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.LayoutDeleting : ")
        If e.Layout Is Nothing = False Then
            sb.Append(e.Layout.Name)
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' カレントレイヤーの変更
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_CurrentLayerChanged(ByVal sender As Object, ByVal e As RootPro.RootProCAD.CurrentLayerChangedEventArgs)
        ' Logs NewCurrentLayer only, the same way the current-drawing handler does; the layer that
        ' lost current status does not appear.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.CurrentLayerChanged : ")
        If e.NewCurrentLayer Is Nothing = False Then
            sb.Append(e.NewCurrentLayer.Name)
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' レイヤーの追加
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_LayerAdded(ByVal sender As Object, ByVal e As RootPro.RootProCAD.LayerEventArgs)
        ' Worked example: adding a layer named A produces "Application.LayerAdded : A", and a
        ' Nothing layer produces "Application.LayerAdded : ".
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.LayerAdded : ")
        If e.Layer Is Nothing = False Then
            sb.Append(e.Layer.Name)
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' レイヤーの変更
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_LayerChanged(ByVal sender As Object, ByVal e As RootPro.RootProCAD.LayerChangedEventArgs)
        ' Reads only e.Layer from LayerChangedEventArgs, so the line names the layer but not the
        ' changed property.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.LayerChanged : ")
        If e.Layer Is Nothing = False Then
            sb.Append(e.Layer.Name)
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' レイヤーの削除
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_LayerDeleting(ByVal sender As Object, ByVal e As RootPro.RootProCAD.LayerDeletingEventArgs)
        ' Records the layer's name and sets nothing on e, so the layer's removal is not affected.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.LayerDeleting : ")
        If e.Layer Is Nothing = False Then
            sb.Append(e.Layer.Name)
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' 色の一覧の変更
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_ColorsChanged(ByVal sender As Object, ByVal e As RootPro.RootProCAD.ColorsChangedEventArgs)
        ' The args are never read, so every occurrence logs the same bare line
        ' "Application.ColorsChanged : ". Per-color detail comes from app_ColorItemChanged.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.ColorsChanged : ")
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' 色の変更
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_ColorItemChanged(ByVal sender As Object, ByVal e As RootPro.RootProCAD.ColorItemEventArgs)
        ' Colors are identified by their Number turned into text, not by a name. A color whose
        ' Number is 5 logs "Application.ColorItemChanged : 5".
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.ColorItemChanged : ")
        If e.Color Is Nothing = False Then
            sb.Append(e.Color.Number.ToString())
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' 線種の一覧の変更
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_LinetypesChanged(ByVal sender As Object, ByVal e As RootPro.RootProCAD.LinetypesChangedEventArgs)
        ' This is a list-level event like ColorsChanged: the args are ignored and the line carries
        ' only the prefix.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.LinetypesChanged : ")
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' 線種の追加
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_LinetypeItemAdded(ByVal sender As Object, ByVal e As RootPro.RootProCAD.LinetypeItemEventArgs)
        ' Linetypes are logged by Number, the same way colors are. A Nothing linetype leaves just
        ' the prefix.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.LinetypeItemAdded : ")
        If e.Linetype Is Nothing = False Then
            sb.Append(e.Linetype.Number.ToString())
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' 線種の変更
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_LinetypeItemChanged(ByVal sender As Object, ByVal e As RootPro.RootProCAD.LinetypeItemEventArgs)
        ' Shares LinetypeItemEventArgs with the added handler, so the output differs only in the
        ' event name in the prefix.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.LinetypeItemChanged : ")
        If e.Linetype Is Nothing = False Then
            sb.Append(e.Linetype.Number.ToString())
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' 線種の削除
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_LinetypeItemDeleting(ByVal sender As Object, ByVal e As RootPro.RootProCAD.LinetypeItemDeletingEventArgs)
        ' Has its own deleting args type, but only e.Linetype is read; nothing on e is set.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.LinetypeItemDeleting : ")
        If e.Linetype Is Nothing = False Then
            sb.Append(e.Linetype.Number.ToString())
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' 線幅の一覧の変更
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_LinewidthsChanged(ByVal sender As Object, ByVal e As RootPro.RootProCAD.LinewidthsChangedEventArgs)
        ' List-level event for linewidths; the args are ignored, so the detail part of the line is
        ' always empty.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.LinewidthsChanged : ")
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' 線幅の変更
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_LinewidthItemChanged(ByVal sender As Object, ByVal e As RootPro.RootProCAD.LinewidthItemEventArgs)
        ' Linewidths are logged by Number, like colors and linetypes.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.LinewidthItemChanged : ")
        If e.Linewidth Is Nothing = False Then
            sb.Append(e.Linewidth.Number.ToString())
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' 図形設定の変更
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_ShapeSettingsChanged(ByVal sender As Object, ByVal e As RootPro.RootProCAD.ShapeSettingsEventArgs)
        ' No name is logged here. GetType().Name gives the runtime class name of e.Settings,
        ' without namespace, so settings of different classes can be told apart in the log.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.ShapeSettingsChanged : ")
        If e.Settings Is Nothing = False Then
            sb.Append(e.Settings.GetType().Name)
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' 図形スタイルの追加
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_ShapeSettingsStyleAdded(ByVal sender As Object, ByVal e As RootPro.RootProCAD.ShapeSettingsStyleEventArgs)
        ' Styles are logged by Name. This handler, the changed handler and the current-style
        ' handler all receive ShapeSettingsStyleEventArgs.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.ShapeSettingsStyleAdded : ")
        If e.Style Is Nothing = False Then
            sb.Append(e.Style.Name)
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' 図形スタイルの変更
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_ShapeSettingsStyleChanged(ByVal sender As Object, ByVal e As RootPro.RootProCAD.ShapeSettingsStyleEventArgs)
        ' Same format as the added handler; the event name in the prefix is the only difference in
        ' output.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.ShapeSettingsStyleChanged : ")
        If e.Style Is Nothing = False Then
            sb.Append(e.Style.Name)
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' 図形スタイルの削除
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_ShapeSettingsStyleDeleting(ByVal sender As Object, ByVal e As RootPro.RootProCAD.ShapeSettingsStyleDeletingEventArgs)
        ' Reads the style's name from the deleting args and sets nothing on e.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.ShapeSettingsStyleDeleting : ")
        If e.Style Is Nothing = False Then
            sb.Append(e.Style.Name)
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' カレント図形スタイルの変更
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_CurrentShapeSettingsStyleChanged(ByVal sender As Object, ByVal e As RootPro.RootProCAD.ShapeSettingsStyleEventArgs)
        ' Shares ShapeSettingsStyleEventArgs with the style add and change handlers, so it logs
        ' the name of the style the event carries, which here is the style that has become
        ' current.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.CurrentShapeSettingsStyleChanged : ")
        If e.Style Is Nothing = False Then
            sb.Append(e.Style.Name)
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' ドキュメントが開かれた
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_DocumentOpened(ByVal sender As Object, ByVal e As RootPro.RootProCAD.DocumentEventArgs)
        ' Documents are logged by Name, read from DocumentEventArgs, the args type shared by the
        ' open, close, after-save and activate events.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.DocumentOpened : ")
        If e.Document Is Nothing = False Then
            sb.Append(e.Document.Name)
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' ドキュメントが閉じられた
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_DocumentClosed(ByVal sender As Object, ByVal e As RootPro.RootProCAD.DocumentEventArgs)
        ' Same shape as app_DocumentOpened; a Nothing document leaves just the prefix.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.DocumentClosed : ")
        If e.Document Is Nothing = False Then
            sb.Append(e.Document.Name)
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' ドキュメントが保存される前
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_DocumentBeforeSave(ByVal sender As Object, ByVal e As RootPro.RootProCAD.DocumentBeforeSaveEventArgs)
        ' This is the only handler that acts on the host. It logs like the others, then asks the
        ' user with a modal Yes/No box and may stop the save through e.Cancel.
        Dim result As System.Windows.Forms.DialogResult
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.DocumentBeforeSave : ")
        If e.Document Is Nothing = False Then
            sb.Append(e.Document.Name)
        End If
        sb.AppendLine()
        ' The line is written before the question, so the log records the save attempt even when
        ' the user then cancels it.
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
        ' The message box is modal, so the host's save waits until the user answers.
        result = MessageBox.Show("図面ファイルを保存しますか？", "保存の確認", MessageBoxButtons.YesNo)
        ' Only No sets Cancel. Yes leaves e.Cancel untouched, so this handler never forces a save
        ' to go ahead.
        If result = System.Windows.Forms.DialogResult.No Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' ドキュメントが保存された
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_DocumentAfterSave(ByVal sender As Object, ByVal e As RootPro.RootProCAD.DocumentEventArgs)
        ' Receives plain DocumentEventArgs, so there is nothing to cancel; it only logs the saved
        ' document's name.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.DocumentAfterSave : ")
        If e.Document Is Nothing = False Then
            sb.Append(e.Document.Name)
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' ドキュメントがアクティブになった
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_DocumentActivated(ByVal sender As Object, ByVal e As RootPro.RootProCAD.DocumentEventArgs)
        ' Logs the name of the document that became active, using the same null check as the other
        ' document handlers.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.DocumentActivated : ")
        If e.Document Is Nothing = False Then
            sb.Append(e.Document.Name)
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' 部品図形の追加
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_MasterDrawComponentAdded(ByVal sender As Object, ByVal e As RootPro.RootProCAD.MasterDrawComponentEventArgs)
        ' Master components are logged by e.Master's Name.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.MasterDrawComponentAdded : ")
        If e.Master Is Nothing = False Then
            sb.Append(e.Master.Name)
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' 部品図形の削除
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_MasterDrawComponentDeleting(ByVal sender As Object, ByVal e As RootPro.RootProCAD.MasterDrawComponentDeletingEventArgs)
        ' Reads e.Master from the deleting args for the name and leaves e unchanged.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.MasterDrawComponentDeleting : ")
        If e.Master Is Nothing = False Then
            sb.Append(e.Master.Name)
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' 図形の追加
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_ShapeAdded(ByVal sender As Object, ByVal e As RootPro.RootProCAD.ShapeEventArgs)
        ' Shapes are logged by Number rather than a name. A shape numbered 12 logs
        ' "Application.ShapeAdded : 12".
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.ShapeAdded : ")
        If e.Shape Is Nothing = False Then
            sb.Append(e.Shape.Number.ToString())
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' 図形の変更
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_ShapeChanged(ByVal sender As Object, ByVal e As RootPro.RootProCAD.ShapeEventArgs)
        ' Uses the same ShapeEventArgs and Number format as app_ShapeAdded.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.ShapeChanged : ")
        If e.Shape Is Nothing = False Then
            sb.Append(e.Shape.Number.ToString())
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' 図形の削除
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Public Sub app_ShapeDelete(ByVal sender As Object, ByVal e As RootPro.RootProCAD.ShapeEventArgs)
        ' Unlike the other delete events, ShapeDelete uses ShapeEventArgs, the same as add and
        ' change, and the shape is logged by Number.
        Dim sb As New System.Text.StringBuilder()
        sb.Append("Application.ShapeDelete : ")
        If e.Shape Is Nothing = False Then
            sb.Append(e.Shape.Number.ToString())
        End If
        sb.AppendLine()
        If Me.eventTextBox.IsDisposed = False Then
            Me.eventTextBox.AppendText(sb.ToString())
        End If
    End Sub

    ''' <summary>
    ''' ツリービューのチェック
    ''' </summary>
    ''' <param name="sender">イベントの発行者</param>
    ''' <param name="e">引数</param>
    Private Sub eventTreeView_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles eventTreeView.AfterCheck
        ' The node's Text is the only key. It selects which host event to hook, and a text with no
        ' Case does nothing. Checked gives the direction: ticked adds the handler to the app
        ' field, unticked removes it. This runs on every check change, including changes made from
        ' code in Form1_Load, Form1_FormClosed and the root cascade, so it is the only place where
        ' subscriptions change.
        Select Case e.Node.Text
            ' The root passes its state down: ticking or unticking it sets every child, and each
            ' child change runs this method again and lands in that child's own Case. Unticking
            ' the root with all 35 children ticked gives 35 nested calls, each removing one
            ' handler. Child changes never reach back up to the root.
            Case "Application"
                For Each child As TreeNode In e.Node.Nodes
                    ' Children already in the wanted state are skipped. Setting Checked on them
                    ' again would run this method again, and for a ticked child it would add the
                    ' handler a second time, so that event would be logged twice.
                    If child.Checked <> e.Node.Checked Then
                        child.Checked = e.Node.Checked
                    End If
                Next
            Case "DocumentActivated"
                If e.Node.Checked = True Then
                    ' AddHandler does not look for an existing subscription; each call adds one
                    ' more. This must therefore run only on a real change from unticked to ticked,
                    ' which the guard in the root Case and the one-time tick in Form1_Load ensure.
                    AddHandler app.DocumentActivated, New DocumentEventHandler(AddressOf app_DocumentActivated)
                Else
                    ' RemoveHandler receives a new delegate. For a standard .NET event, a delegate
                    ' to the same method on the same form compares equal to the one added earlier,
                    ' which is how the removal finds it.
                    RemoveHandler app.DocumentActivated, New DocumentEventHandler(AddressOf app_DocumentActivated)
                End If
            Case "DocumentAfterSave"
                If e.Node.Checked = True Then
                    AddHandler app.DocumentAfterSave, New DocumentEventHandler(AddressOf app_DocumentAfterSave)
                Else
                    RemoveHandler app.DocumentAfterSave, New DocumentEventHandler(AddressOf app_DocumentAfterSave)
                End If
            Case "DocumentBeforeSave"
                If e.Node.Checked = True Then
                    ' DocumentBeforeSave has its own delegate type because its args carry Cancel,
                    ' which app_DocumentBeforeSave sets when the user answers No.
                    AddHandler app.DocumentBeforeSave, New DocumentBeforeSaveEventHandler(AddressOf app_DocumentBeforeSave)
                Else
                    RemoveHandler app.DocumentBeforeSave, New DocumentBeforeSaveEventHandler(AddressOf app_DocumentBeforeSave)
                End If
            Case "DocumentOpened"
                If e.Node.Checked = True Then
                    AddHandler app.DocumentOpened, New DocumentEventHandler(AddressOf app_DocumentOpened)
                Else
                    RemoveHandler app.DocumentOpened, New DocumentEventHandler(AddressOf app_DocumentOpened)
                End If
            Case "DocumentClosed"
                If e.Node.Checked = True Then
                    AddHandler app.DocumentClosed, New DocumentEventHandler(AddressOf app_DocumentClosed)
                Else
                    RemoveHandler app.DocumentClosed, New DocumentEventHandler(AddressOf app_DocumentClosed)
                End If
            Case "CurrentLayerChanged"
                If e.Node.Checked = True Then
                    ' Current-layer changes use their own delegate and args type, separate from
                    ' LayerChangedEventHandler, because the handler reads NewCurrentLayer.
                    AddHandler app.CurrentLayerChanged, New CurrentLayerChangedEventHandler(AddressOf app_CurrentLayerChanged)
                Else
                    RemoveHandler app.CurrentLayerChanged, New CurrentLayerChangedEventHandler(AddressOf app_CurrentLayerChanged)
                End If
            Case "LayerAdded"
                If e.Node.Checked = True Then
                    AddHandler app.LayerAdded, New LayerEventHandler(AddressOf app_LayerAdded)
                Else
                    RemoveHandler app.LayerAdded, New LayerEventHandler(AddressOf app_LayerAdded)
                End If
            Case "LayerChanged"
                If e.Node.Checked = True Then
                    AddHandler app.LayerChanged, New LayerChangedEventHandler(AddressOf app_LayerChanged)
                Else
                    RemoveHandler app.LayerChanged, New LayerChangedEventHandler(AddressOf app_LayerChanged)
                End If
            Case "LayerDeleting"
                If e.Node.Checked = True Then
                    AddHandler app.LayerDeleting, New LayerDeletingEventHandler(AddressOf app_LayerDeleting)
                Else
                    RemoveHandler app.LayerDeleting, New LayerDeletingEventHandler(AddressOf app_LayerDeleting)
                End If
            Case "CurrentDrawingChanged"
                If e.Node.Checked = True Then
                    ' CurrentDrawingChangedEventHandler matches app_CurrentDrawingChanged, which
                    ' reads NewCurrentDrawing.
                    AddHandler app.CurrentDrawingChanged, New CurrentDrawingChangedEventHandler(AddressOf app_CurrentDrawingChanged)
                Else
                    RemoveHandler app.CurrentDrawingChanged, New CurrentDrawingChangedEventHandler(AddressOf app_CurrentDrawingChanged)
                End If
            Case "DrawingAdded"
                If e.Node.Checked = True Then
                    AddHandler app.DrawingAdded, New DrawingEventHandler(AddressOf app_DrawingAdded)
                Else
                    RemoveHandler app.DrawingAdded, New DrawingEventHandler(AddressOf app_DrawingAdded)
                End If
            Case "DrawingChanged"
                If e.Node.Checked = True Then
                    AddHandler app.DrawingChanged, New DrawingChangedEventHandler(AddressOf app_DrawingChanged)
                Else
                    RemoveHandler app.DrawingChanged, New DrawingChangedEventHandler(AddressOf app_DrawingChanged)
                End If
            Case "DrawingDeleting"
                If e.Node.Checked = True Then
                    AddHandler app.DrawingDeleting, New DrawingDeletingEventHandler(AddressOf app_DrawingDeleting)
                Else
                    RemoveHandler app.DrawingDeleting, New DrawingDeletingEventHandler(AddressOf app_DrawingDeleting)
                End If
            Case "LayoutAdded"
                If e.Node.Checked = True Then
                    AddHandler app.LayoutAdded, New LayoutEventHandler(AddressOf app_LayoutAdded)
                Else
                    RemoveHandler app.LayoutAdded, New LayoutEventHandler(AddressOf app_LayoutAdded)
                End If
            Case "LayoutChanged"
                If e.Node.Checked = True Then
                    AddHandler app.LayoutChanged, New LayoutChangedEventHandler(AddressOf app_LayoutChanged)
                Else
                    RemoveHandler app.LayoutChanged, New LayoutChangedEventHandler(AddressOf app_LayoutChanged)
                End If
            Case "LayoutDeleting"
                If e.Node.Checked = True Then
                    AddHandler app.LayoutDeleting, New LayoutDeletingEventHandler(AddressOf app_LayoutDeleting)
                Else
                    RemoveHandler app.LayoutDeleting, New LayoutDeletingEventHandler(AddressOf app_LayoutDeleting)
                End If
            Case "ColorsChanged"
                If e.Node.Checked = True Then
                    ' The list-level events (colors, linetypes, linewidths) each have their own
                    ' ...ChangedEventHandler type, even though their handlers ignore the args.
                    AddHandler app.ColorsChanged, New ColorsChangedEventHandler(AddressOf app_ColorsChanged)
                Else
                    RemoveHandler app.ColorsChanged, New ColorsChangedEventHandler(AddressOf app_ColorsChanged)
                End If
            Case "ColorItemChanged"
                If e.Node.Checked = True Then
                    AddHandler app.ColorItemChanged, New ColorItemEventHandler(AddressOf app_ColorItemChanged)
                Else
                    RemoveHandler app.ColorItemChanged, New ColorItemEventHandler(AddressOf app_ColorItemChanged)
                End If
            Case "LinetypesChanged"
                If e.Node.Checked = True Then
                    AddHandler app.LinetypesChanged, New LinetypesChangedEventHandler(AddressOf app_LinetypesChanged)
                Else
                    RemoveHandler app.LinetypesChanged, New LinetypesChangedEventHandler(AddressOf app_LinetypesChanged)
                End If
            Case "LinetypeItemAdded"
                If e.Node.Checked = True Then
                    ' LinetypeItemAdded and LinetypeItemChanged share LinetypeItemEventHandler.
                    ' Only the method passed tells them apart, so when editing one Case, change
                    ' the event and the method together.
                    AddHandler app.LinetypeItemAdded, New LinetypeItemEventHandler(AddressOf app_LinetypeItemAdded)
                Else
                    RemoveHandler app.LinetypeItemAdded, New LinetypeItemEventHandler(AddressOf app_LinetypeItemAdded)
                End If
            Case "LinetypeItemChanged"
                If e.Node.Checked = True Then
                    AddHandler app.LinetypeItemChanged, New LinetypeItemEventHandler(AddressOf app_LinetypeItemChanged)
                Else
                    RemoveHandler app.LinetypeItemChanged, New LinetypeItemEventHandler(AddressOf app_LinetypeItemChanged)
                End If
            Case "LinetypeItemDeleting"
                If e.Node.Checked = True Then
                    AddHandler app.LinetypeItemDeleting, New LinetypeItemDeletingEventHandler(AddressOf app_LinetypeItemDeleting)
                Else
                    RemoveHandler app.LinetypeItemDeleting, New LinetypeItemDeletingEventHandler(AddressOf app_LinetypeItemDeleting)
                End If
            Case "LinewidthsChanged"
                If e.Node.Checked = True Then
                    AddHandler app.LinewidthsChanged, New LinewidthsChangedEventHandler(AddressOf app_LinewidthsChanged)
                Else
                    RemoveHandler app.LinewidthsChanged, New LinewidthsChangedEventHandler(AddressOf app_LinewidthsChanged)
                End If
            Case "LinewidthItemChanged"
                If e.Node.Checked = True Then
                    AddHandler app.LinewidthItemChanged, New LinewidthItemEventHandler(AddressOf app_LinewidthItemChanged)
                Else
                    RemoveHandler app.LinewidthItemChanged, New LinewidthItemEventHandler(AddressOf app_LinewidthItemChanged)
                End If
            Case "ShapeSettingsChanged"
                If e.Node.Checked = True Then
                    AddHandler app.ShapeSettingsChanged, New ShapeSettingsEventHandler(AddressOf app_ShapeSettingsChanged)
                Else
                    RemoveHandler app.ShapeSettingsChanged, New ShapeSettingsEventHandler(AddressOf app_ShapeSettingsChanged)
                End If
            Case "ShapeSettingsStyleAdded"
                If e.Node.Checked = True Then
                    ' Three style events share ShapeSettingsStyleEventHandler. Pairing an event
                    ' with the wrong app_ method would still compile and would log under the wrong
                    ' event name.
                    AddHandler app.ShapeSettingsStyleAdded, New ShapeSettingsStyleEventHandler(AddressOf app_ShapeSettingsStyleAdded)
                Else
                    RemoveHandler app.ShapeSettingsStyleAdded, New ShapeSettingsStyleEventHandler(AddressOf app_ShapeSettingsStyleAdded)
                End If
            Case "ShapeSettingsStyleChanged"
                If e.Node.Checked = True Then
                    AddHandler app.ShapeSettingsStyleChanged, New ShapeSettingsStyleEventHandler(AddressOf app_ShapeSettingsStyleChanged)
                Else
                    RemoveHandler app.ShapeSettingsStyleChanged, New ShapeSettingsStyleEventHandler(AddressOf app_ShapeSettingsStyleChanged)
                End If
            Case "ShapeSettingsStyleDeleting"
                If e.Node.Checked = True Then
                    AddHandler app.ShapeSettingsStyleDeleting, New ShapeSettingsStyleDeletingEventHandler(AddressOf app_ShapeSettingsStyleDeleting)
                Else
                    RemoveHandler app.ShapeSettingsStyleDeleting, New ShapeSettingsStyleDeletingEventHandler(AddressOf app_ShapeSettingsStyleDeleting)
                End If
            Case "CurrentShapeSettingsStyleChanged"
                If e.Node.Checked = True Then
                    ' The current-style event reuses ShapeSettingsStyleEventHandler rather than a
                    ' Current... type, unlike the layer and drawing current events.
                    AddHandler app.CurrentShapeSettingsStyleChanged, New ShapeSettingsStyleEventHandler(AddressOf app_CurrentShapeSettingsStyleChanged)
                Else
                    RemoveHandler app.CurrentShapeSettingsStyleChanged, New ShapeSettingsStyleEventHandler(AddressOf app_CurrentShapeSettingsStyleChanged)
                End If
            Case "MasterDrawComponentAdded"
                If e.Node.Checked = True Then
                    AddHandler app.MasterDrawComponentAdded, New MasterDrawComponentEventHandler(AddressOf app_MasterDrawComponentAdded)
                Else
                    RemoveHandler app.MasterDrawComponentAdded, New MasterDrawComponentEventHandler(AddressOf app_MasterDrawComponentAdded)
                End If
            Case "MasterDrawComponentDeleting"
                If e.Node.Checked = True Then
                    AddHandler app.MasterDrawComponentDeleting, New MasterDrawComponentDeletingEventHandler(AddressOf app_MasterDrawComponentDeleting)
                Else
                    RemoveHandler app.MasterDrawComponentDeleting, New MasterDrawComponentDeletingEventHandler(AddressOf app_MasterDrawComponentDeleting)
                End If
            Case "ShapeAdded"
                If e.Node.Checked = True Then
                    ' ShapeAdded, ShapeChanged and ShapeDelete all take ShapeEventHandler, so the
                    ' same care applies when matching each event to its method.
                    AddHandler app.ShapeAdded, New ShapeEventHandler(AddressOf app_ShapeAdded)
                Else
                    RemoveHandler app.ShapeAdded, New ShapeEventHandler(AddressOf app_ShapeAdded)
                End If
            Case "ShapeChanged"
                If e.Node.Checked = True Then
                    AddHandler app.ShapeChanged, New ShapeEventHandler(AddressOf app_ShapeChanged)
                Else
                    RemoveHandler app.ShapeChanged, New ShapeEventHandler(AddressOf app_ShapeChanged)
                End If
            Case "ShapeDelete"
                If e.Node.Checked = True Then
                    AddHandler app.ShapeDelete, New ShapeEventHandler(AddressOf app_ShapeDelete)
                Else
                    RemoveHandler app.ShapeDelete, New ShapeEventHandler(AddressOf app_ShapeDelete)
                End If
            Case "ApplicationQuit"
                If e.Node.Checked = True Then
                    ' ApplicationQuit uses the plain EventHandler delegate, because
                    ' app_ApplicationQuit takes System.EventArgs.
                    AddHandler app.ApplicationQuit, New EventHandler(AddressOf app_ApplicationQuit)
                Else
                    RemoveHandler app.ApplicationQuit, New EventHandler(AddressOf app_ApplicationQuit)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Host application handed to the constructor. Every AddHandler and RemoveHandler in
    ''' eventTreeView_AfterCheck goes through this field. Form1_Load's local TreeNode of the same
    ''' name hides it only inside that method.
    ''' </summary>
    Private app As RootProCADApplication

End Class
