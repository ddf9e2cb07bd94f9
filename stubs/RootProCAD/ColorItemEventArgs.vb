' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' 色のイベントの引数
''' </summary>
Public Class ColorItemEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="color">色</param>
    Public Sub New(ByVal color As Color)
        Me.Color = color
    End Sub

    ''' <summary>
    ''' 色
    ''' </summary>
    Public ReadOnly Property Color As Color

End Class
