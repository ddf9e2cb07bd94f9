' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' 図形のイベントの引数
''' </summary>
Public Class ShapeEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="shape">図形</param>
    Public Sub New(ByVal shape As Shape)
        Me.Shape = shape
    End Sub

    ''' <summary>
    ''' 図形
    ''' </summary>
    Public ReadOnly Property Shape As Shape

End Class
