' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' 部品図形の削除のイベントの引数
''' </summary>
Public Class MasterDrawComponentDeletingEventArgs
    Inherits MasterDrawComponentEventArgs

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="master">部品図形</param>
    Public Sub New(ByVal master As MasterDrawComponent)
        MyBase.New(master)
    End Sub

End Class
