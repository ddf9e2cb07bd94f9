' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' 線種
''' </summary>
Public Class Linetype

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="number">番号</param>
    Public Sub New(ByVal number As Integer)
        Me.Number = number
    End Sub

    ''' <summary>
    ''' 番号
    ''' </summary>
    Public ReadOnly Property Number As Integer

End Class
