' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' 図面の削除のイベントの引数
''' </summary>
Public Class DrawingDeletingEventArgs
    Inherits DrawingEventArgs

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="drawing">図面</param>
    Public Sub New(ByVal drawing As Drawing)
        MyBase.New(drawing)
    End Sub

End Class
