' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' レイアウトのイベントの引数
''' </summary>
Public Class LayoutEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="layout">レイアウト</param>
    Public Sub New(ByVal layout As Layout)
        Me.Layout = layout
    End Sub

    ''' <summary>
    ''' レイアウト
    ''' </summary>
    Public ReadOnly Property Layout As Layout

End Class
