' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' 図形設定のイベントの引数
''' </summary>
Public Class ShapeSettingsEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="settings">図形設定</param>
    Public Sub New(ByVal settings As ShapeSettings)
        Me.Settings = settings
    End Sub

    ''' <summary>
    ''' 図形設定
    ''' </summary>
    Public ReadOnly Property Settings As ShapeSettings

End Class
