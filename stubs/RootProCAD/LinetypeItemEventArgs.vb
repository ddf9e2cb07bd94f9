' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' 線種のイベントの引数
''' </summary>
Public Class LinetypeItemEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="linetype">線種</param>
    Public Sub New(ByVal linetype As Linetype)
        Me.Linetype = linetype
    End Sub

    ''' <summary>
    ''' 線種
    ''' </summary>
    Public ReadOnly Property Linetype As Linetype

End Class
