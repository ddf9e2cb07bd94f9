' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' レイアウトの変更のイベントの引数
''' </summary>
Public Class LayoutChangedEventArgs
    Inherits LayoutEventArgs

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="layout">レイアウト</param>
    Public Sub New(ByVal layout As Layout)
        MyBase.New(layout)
    End Sub

End Class
