' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' 新しいカレント図面のイベントの引数
''' </summary>
Public Class CurrentDrawingChangedEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="newCurrentDrawing">新しいカレント図面</param>
    Public Sub New(ByVal newCurrentDrawing As Drawing)
        Me.NewCurrentDrawing = newCurrentDrawing
    End Sub

    ''' <summary>
    ''' 新しいカレント図面
    ''' </summary>
    Public ReadOnly Property NewCurrentDrawing As Drawing

End Class
