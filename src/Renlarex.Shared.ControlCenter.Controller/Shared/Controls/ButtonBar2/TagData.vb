' Packs a function together with its button position (Index, SubIndex) and an optional helper that
' opens a context menu on demand. The helper builds the menu through a supplied factory, lets a
' callback prepare it, and opens it. It then refuses to open again until the menu has closed and
' the dispatcher has run the deferred reset. Optionally it keeps the built menu for reuse.
Imports System.Windows.Controls

Namespace [Shared].Controls.ButtonBar2

Friend Class TagData

    Public Sub New(func As Renlarex.Shared.RealTimeData.Common.Function, index As Integer, subIndex As Integer)
        Me._func = func
        Me._index = index
        Me._subIndex = subIndex
    End Sub

    Public Property Func As Renlarex.Shared.RealTimeData.Common.Function
    Public Property Index As Integer
    Public Property SubIndex As Integer
    Public Property DynamicContextMenuHelper As DynamicContextMenuOpenHelper
End Class

Friend Class DynamicContextMenuOpenHelper
    Private ReadOnly _createContextMenu As Func(Of ContextMenu)
    Private ReadOnly _beforeOpen As Action(Of ContextMenu)
    Private ReadOnly _cacheContextMenu As Boolean
    Private _wasOpen As Boolean
    Private _cachedContextMenu As ContextMenu

    Public ReadOnly Property CachedContextMenu As ContextMenu
        Get
            Return Me._cachedContextMenu
        End Get
    End Property

    Public Sub New(createContextMenu As Func(Of ContextMenu), Optional beforeOpen As Action(Of ContextMenu) = Nothing, Optional cacheContextMenu As Boolean = False)
        If createContextMenu Is Nothing Then Throw New ArgumentNullException("createContextMenu")
        Me._createContextMenu = createContextMenu
        Me._beforeOpen = beforeOpen
        Me._cacheContextMenu = cacheContextMenu
    End Sub

    Public Sub OpenIfRequired()
        ' Blocks reopening while the menu is open and until the deferred reset after closing has
        ' run.
        If Me._wasOpen Then Return

        ' The menu is stored even without caching so Close can reach it while open. If the factory
        ' returns Nothing, nothing opens and the flag stays clear.
        Dim contextMenu = If(Me._cachedContextMenu, Me._createContextMenu())
        Me._cachedContextMenu = contextMenu
        If contextMenu Is Nothing Then Return

        If Me._beforeOpen IsNot Nothing Then Me._beforeOpen(contextMenu)

        AddHandler contextMenu.Closed, AddressOf Me.ContextMenuClosed
        contextMenu.IsOpen = True
        Me._wasOpen = True
    End Sub

    Private Sub ContextMenuClosed(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim contextMenu = DirectCast(sender, ContextMenu)
        RemoveHandler contextMenu.Closed, AddressOf Me.ContextMenuClosed
        ' The flag is cleared only once queued dispatcher work at Render priority runs, so calls
        ' arriving in between still return early.
        contextMenu.Dispatcher.BeginInvoke(
                    New Action(Sub()
                                   Me._wasOpen = False
                               End Sub),
                    System.Windows.Threading.DispatcherPriority.Render)
        ' Without caching, the next open calls the factory again.
        If Not Me._cacheContextMenu Then Me._cachedContextMenu = Nothing
    End Sub

    Public Sub Close()
        If Me._cachedContextMenu IsNot Nothing Then Me._cachedContextMenu.IsOpen = False
    End Sub

    ''' <summary>
    ''' Closes before forgetting the menu, so even a caching helper builds a new one next time.
    ''' </summary>
    Public Sub ClearCache()
        Me.Close()
        Me._cachedContextMenu = Nothing
    End Sub
End Class

End Namespace
