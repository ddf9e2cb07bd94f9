' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' レイヤーの変更のイベントの引数
''' </summary>
Public Class LayerChangedEventArgs
    Inherits LayerEventArgs

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="layer">レイヤー</param>
    Public Sub New(ByVal layer As Layer)
        MyBase.New(layer)
    End Sub

End Class
