' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' 新しいカレントレイヤーのイベントの引数
''' </summary>
Public Class CurrentLayerChangedEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="newCurrentLayer">新しいカレントレイヤー</param>
    Public Sub New(ByVal newCurrentLayer As Layer)
        Me.NewCurrentLayer = newCurrentLayer
    End Sub

    ''' <summary>
    ''' 新しいカレントレイヤー
    ''' </summary>
    Public ReadOnly Property NewCurrentLayer As Layer

End Class
