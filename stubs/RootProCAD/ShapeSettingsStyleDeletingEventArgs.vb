' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' 図形スタイルの削除のイベントの引数
''' </summary>
Public Class ShapeSettingsStyleDeletingEventArgs
    Inherits ShapeSettingsStyleEventArgs

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="style">図形スタイル</param>
    Public Sub New(ByVal style As ShapeSettingsStyle)
        MyBase.New(style)
    End Sub

End Class
