' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' ドキュメントのイベントの引数
''' </summary>
Public Class DocumentEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="document">ドキュメント</param>
    Public Sub New(ByVal document As Document)
        Me.Document = document
    End Sub

    ''' <summary>
    ''' ドキュメント
    ''' </summary>
    Public ReadOnly Property Document As Document

End Class
