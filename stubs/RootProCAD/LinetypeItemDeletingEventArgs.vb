' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' 線種の削除のイベントの引数
''' </summary>
Public Class LinetypeItemDeletingEventArgs
    Inherits LinetypeItemEventArgs

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="linetype">線種</param>
    Public Sub New(ByVal linetype As Linetype)
        MyBase.New(linetype)
    End Sub

End Class
