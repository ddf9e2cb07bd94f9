' Stand-in for the RootPro CAD program, which can't be had here: it does the host's part and no
' more. It starts the add-in, then raises the host events that the user types on standard input.
Imports System.Reflection
Imports System.Threading
Imports RootPro.RootProCAD

''' <summary>
''' ホストの代わり
''' </summary>
Module Program

    ''' <summary>
    ''' アプリケーション
    ''' </summary>
    Private app As RootProCADApplication

    ''' <summary>
    ''' 画面のスレッド
    ''' </summary>
    Private uiContext As SynchronizationContext

    ''' <summary>
    ''' アドインを開始し、入力を読む間、画面を動かす
    ''' </summary>
    Sub Main()
        app = New RootProCADApplication()
        RCAddInEventVB.AddIn.Start(app)
        uiContext = SynchronizationContext.Current
        Dim reader As New Thread(AddressOf ReadInput)
        reader.Start()
        Application.Run()
    End Sub

    ''' <summary>
    ''' 一行ずつイベントを画面のスレッドで発生させ、入力の終わりで終了する
    ''' </summary>
    Private Sub ReadInput()
        Dim line As String = Console.ReadLine()
        Do While line Is Nothing = False
            ' Send waits until the event is handled, so the host waits while a dialog is open.
            uiContext.Send(AddressOf RaiseLine, line)
            line = Console.ReadLine()
        Loop
        uiContext.Send(AddressOf Quit, Nothing)
    End Sub

    ''' <summary>
    ''' 一行のイベントを発生させる
    ''' </summary>
    ''' <param name="state">入力の行</param>
    Private Sub RaiseLine(ByVal state As Object)
        Dim words As String() = CStr(state).Trim().Split(New Char() {" "c}, 2)
        Dim name As String = words(0)
        Dim text As String = ""
        If words.Length > 1 Then
            text = words(1).Trim()
        End If
        Dim info As EventInfo = GetType(RootProCADApplication).GetEvent(name)
        If info Is Nothing Then
            Console.WriteLine("unknown event: " & name)
            Return
        End If
        Dim e As EventArgs = EventArgs.Empty
        Dim argsType As Type = info.EventHandlerType.GetMethod("Invoke").GetParameters()(1).ParameterType
        If argsType Is GetType(EventArgs) = False Then
            Dim constructor As ConstructorInfo = argsType.GetConstructors()(0)
            Dim values As New List(Of Object)
            For Each parameter As ParameterInfo In constructor.GetParameters()
                Try
                    values.Add(CreateItem(parameter.ParameterType, text))
                Catch ex As FormatException
                    Console.WriteLine("not a number: " & CStr(state))
                    Return
                End Try
            Next
            e = CType(constructor.Invoke(values.ToArray()), EventArgs)
        End If
        app.Raise(name, e)
        If TypeOf e Is DocumentBeforeSaveEventArgs Then
            Save(CType(e, DocumentBeforeSaveEventArgs), text)
        End If
    End Sub

    ''' <summary>
    ''' 引数の項目を作る。名前か番号は入力の文字列から、文字列がなければ項目なし
    ''' </summary>
    ''' <param name="itemType">項目の型</param>
    ''' <param name="text">入力の文字列</param>
    Private Function CreateItem(ByVal itemType As Type, ByVal text As String) As Object
        If text = "" Then
            Return Nothing
        End If
        Dim constructor As ConstructorInfo = itemType.GetConstructors()(0)
        Dim parameters As ParameterInfo() = constructor.GetParameters()
        If parameters.Length = 0 Then
            Return constructor.Invoke(Nothing)
        ElseIf parameters(0).ParameterType Is GetType(Integer) Then
            Return constructor.Invoke(New Object() {Integer.Parse(text)})
        End If
        Return constructor.Invoke(New Object() {text})
    End Function

    ''' <summary>
    ''' アドインが取り消さなければドキュメントを保存する
    ''' </summary>
    ''' <param name="e">保存される前のイベントの引数</param>
    ''' <param name="text">ドキュメントの名前</param>
    Private Sub Save(ByVal e As DocumentBeforeSaveEventArgs, ByVal text As String)
        If e.Cancel Then
            Console.WriteLine("save cancelled: " & text)
        Else
            Console.WriteLine("saved: " & text)
            app.Raise("DocumentAfterSave", New DocumentEventArgs(e.Document))
        End If
    End Sub

    ''' <summary>
    ''' アプリケーションの終了
    ''' </summary>
    ''' <param name="state">使わない</param>
    Private Sub Quit(ByVal state As Object)
        app.Raise("ApplicationQuit", EventArgs.Empty)
        Application.ExitThread()
    End Sub

End Module
