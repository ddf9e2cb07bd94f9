' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' ドキュメントが保存される前のイベントの引数
''' </summary>
Public Class DocumentBeforeSaveEventArgs
    Inherits DocumentEventArgs

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="document">ドキュメント</param>
    Public Sub New(ByVal document As Document)
        MyBase.New(document)
    End Sub

    ''' <summary>
    ''' 保存を取り消すかどうか
    ''' </summary>
    Public Property Cancel As Boolean

End Class
