' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' 色の一覧の変更のイベントの引数
''' </summary>
Public Class ColorsChangedEventArgs
    Inherits EventArgs
End Class
