' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' 線幅の一覧の変更のイベントの引数
''' </summary>
Public Class LinewidthsChangedEventArgs
    Inherits EventArgs
End Class
