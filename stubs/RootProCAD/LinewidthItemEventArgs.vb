' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' 線幅のイベントの引数
''' </summary>
Public Class LinewidthItemEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="linewidth">線幅</param>
    Public Sub New(ByVal linewidth As Linewidth)
        Me.Linewidth = linewidth
    End Sub

    ''' <summary>
    ''' 線幅
    ''' </summary>
    Public ReadOnly Property Linewidth As Linewidth

End Class
