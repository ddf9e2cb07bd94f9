' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' レイヤーのイベントの引数
''' </summary>
Public Class LayerEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="layer">レイヤー</param>
    Public Sub New(ByVal layer As Layer)
        Me.Layer = layer
    End Sub

    ''' <summary>
    ''' レイヤー
    ''' </summary>
    Public ReadOnly Property Layer As Layer

End Class
