' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

''' <summary>
''' 図形設定
''' </summary>
Public Class ShapeSettings
End Class
