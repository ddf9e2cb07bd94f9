' Stand-in for RootPro CAD's .NET API, which can't be had here: only what the add-in uses.

Imports System.Reflection

''' <summary>
''' アプリケーション
''' </summary>
Public Class RootProCADApplication

    Public Event DocumentActivated As DocumentEventHandler
    Public Event DocumentAfterSave As DocumentEventHandler
    Public Event DocumentBeforeSave As DocumentBeforeSaveEventHandler
    Public Event DocumentOpened As DocumentEventHandler
    Public Event DocumentClosed As DocumentEventHandler
    Public Event CurrentLayerChanged As CurrentLayerChangedEventHandler
    Public Event LayerAdded As LayerEventHandler
    Public Event LayerChanged As LayerChangedEventHandler
    Public Event LayerDeleting As LayerDeletingEventHandler
    Public Event CurrentDrawingChanged As CurrentDrawingChangedEventHandler
    Public Event DrawingAdded As DrawingEventHandler
    Public Event DrawingChanged As DrawingChangedEventHandler
    Public Event DrawingDeleting As DrawingDeletingEventHandler
    Public Event LayoutAdded As LayoutEventHandler
    Public Event LayoutChanged As LayoutChangedEventHandler
    Public Event LayoutDeleting As LayoutDeletingEventHandler
    Public Event ColorsChanged As ColorsChangedEventHandler
    Public Event ColorItemChanged As ColorItemEventHandler
    Public Event LinetypesChanged As LinetypesChangedEventHandler
    Public Event LinetypeItemAdded As LinetypeItemEventHandler
    Public Event LinetypeItemChanged As LinetypeItemEventHandler
    Public Event LinetypeItemDeleting As LinetypeItemDeletingEventHandler
    Public Event LinewidthsChanged As LinewidthsChangedEventHandler
    Public Event LinewidthItemChanged As LinewidthItemEventHandler
    Public Event ShapeSettingsChanged As ShapeSettingsEventHandler
    Public Event ShapeSettingsStyleAdded As ShapeSettingsStyleEventHandler
    Public Event ShapeSettingsStyleChanged As ShapeSettingsStyleEventHandler
    Public Event ShapeSettingsStyleDeleting As ShapeSettingsStyleDeletingEventHandler
    Public Event CurrentShapeSettingsStyleChanged As ShapeSettingsStyleEventHandler
    Public Event MasterDrawComponentAdded As MasterDrawComponentEventHandler
    Public Event MasterDrawComponentDeleting As MasterDrawComponentDeletingEventHandler
    Public Event ShapeAdded As ShapeEventHandler
    Public Event ShapeChanged As ShapeEventHandler
    Public Event ShapeDelete As ShapeEventHandler
    Public Event ApplicationQuit As EventHandler

    ''' <summary>
    ''' ホストの側からイベントを名前で発生させる
    ''' </summary>
    ''' <param name="eventName">イベントの名前</param>
    ''' <param name="e">引数</param>
    Public Sub Raise(ByVal eventName As String, ByVal e As EventArgs)
        ' Each event keeps its handlers in the field that Visual Basic names <event name>Event.
        Dim handlers As [Delegate] = CType(GetType(RootProCADApplication).GetField(eventName & "Event", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Me), [Delegate])
        If handlers Is Nothing = False Then
            handlers.DynamicInvoke(Me, e)
        End If
    End Sub

End Class
