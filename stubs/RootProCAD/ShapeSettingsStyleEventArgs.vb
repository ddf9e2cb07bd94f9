' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' 図形スタイルのイベントの引数
''' </summary>
Public Class ShapeSettingsStyleEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="style">図形スタイル</param>
    Public Sub New(ByVal style As ShapeSettingsStyle)
        Me.Style = style
    End Sub

    ''' <summary>
    ''' 図形スタイル
    ''' </summary>
    Public ReadOnly Property Style As ShapeSettingsStyle

End Class
