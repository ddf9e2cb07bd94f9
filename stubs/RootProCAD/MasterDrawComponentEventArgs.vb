' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' 部品図形のイベントの引数
''' </summary>
Public Class MasterDrawComponentEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="master">部品図形</param>
    Public Sub New(ByVal master As MasterDrawComponent)
        Me.Master = master
    End Sub

    ''' <summary>
    ''' 部品図形
    ''' </summary>
    Public ReadOnly Property Master As MasterDrawComponent

End Class
