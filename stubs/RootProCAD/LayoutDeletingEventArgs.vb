' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' レイアウトの削除のイベントの引数
''' </summary>
Public Class LayoutDeletingEventArgs
    Inherits LayoutEventArgs

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="layout">レイアウト</param>
    Public Sub New(ByVal layout As Layout)
        MyBase.New(layout)
    End Sub

End Class
