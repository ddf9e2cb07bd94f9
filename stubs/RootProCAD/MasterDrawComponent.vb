' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' 部品図形
''' </summary>
Public Class MasterDrawComponent

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="name">名前</param>
    Public Sub New(ByVal name As String)
        Me.Name = name
    End Sub

    ''' <summary>
    ''' 名前
    ''' </summary>
    Public ReadOnly Property Name As String

End Class
