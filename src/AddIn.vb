Imports RootPro.RootProCAD

''' <summary>
''' アドインの開始
''' </summary>
Public Class AddIn

    ''' <summary>
    ''' ホストから呼ばれ、イベントのフォームを開く
    ''' </summary>
    ''' <param name="app">アプリケーション</param>
    Public Shared Sub Start(ByVal app As RootProCADApplication)
        ' The form is shown modeless, so the user keeps working in the host.
        Dim form As New Form1(app)
        form.Show()
    End Sub

End Class
