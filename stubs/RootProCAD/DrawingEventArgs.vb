' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' 図面のイベントの引数
''' </summary>
Public Class DrawingEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="drawing">図面</param>
    Public Sub New(ByVal drawing As Drawing)
        Me.Drawing = drawing
    End Sub

    ''' <summary>
    ''' 図面
    ''' </summary>
    Public ReadOnly Property Drawing As Drawing

End Class
