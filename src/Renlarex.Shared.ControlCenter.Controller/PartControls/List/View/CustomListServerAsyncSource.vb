' Adapts a synchronous DevExpress IListServer so a grid can bind to it in asynchronous server
' mode. GetList lazily builds one AsyncListServerCore, wires its callbacks to the private handlers
' below, wraps it in an AsyncListServer2DatacontrollerProxy and caches both, so repeated calls
' return the same list. The core asks for the list server, type info, property descriptors and row
' conversions through these handlers. The row and descriptor handlers rely on the type info built
' by GetTypeInfo.
Imports System.ComponentModel
Imports System.Threading
Imports System.Windows.Forms
Imports DevExpress.Data
Imports DevExpress.Data.Async
Imports DevExpress.Data.Async.Helpers
Imports DevExpress.Data.Linq.Helpers

Namespace PartControls.List.View
    Friend Class CustomListServerAsyncSource
        Implements IListSource
        Private ReadOnly _listServer As IListServer
        Private _asyncListAdapter As IList
        Private _asyncList As IAsyncListServer
        Public Sub New(ByVal listServer As IListServer)
            _listServer = listServer
        End Sub

        Public Function GetList() As IList Implements IListSource.GetList
            If _asyncListAdapter Is Nothing Then
                ' The adapter and the core are created once per instance; later calls reuse them.
                _asyncListAdapter = New AsyncListServer2DatacontrollerProxy(GetAsyncListServerCore())
            End If

            Return _asyncListAdapter
        End Function

        Private Function GetAsyncListServerCore() As IAsyncListServer
            If _asyncList Is Nothing Then
                ' Set right before the core is created; the setting belongs to CommandQueue
                ' itself, not to this instance.
                CommandQueue.ForceThrottleInconsistency = False
                ' The core receives SynchronizationContext.Current of the thread that makes the
                ' first GetList call.
                Dim coreList As New AsyncListServerCore(SynchronizationContext.Current)
                coreList.ListServerGet = AddressOf GetListServer
                coreList.ListServerFree = AddressOf FreeListServer
                coreList.GetTypeInfo = AddressOf GetTypeInfo
                coreList.GetPropertyDescriptors = AddressOf GetPropertyDescriptors
                coreList.GetWorkerThreadRowInfo = AddressOf GetWorkerThreadRowInfo
                coreList.GetUIThreadRow = AddressOf GetUIThreadRow
                _asyncList = coreList
            End If
            Return _asyncList
        End Function

        Public ReadOnly Property ContainsListCollection As Boolean Implements IListSource.ContainsListCollection
            Get
                ' GetList returns the row list itself, not a list of lists.
                Return False
            End Get
        End Property

        Private Sub GetUIThreadRow(ByVal sender As Object, ByVal e As GetUIThreadRowEventArgs)
            ' The casts to TypeInfoBase expect the TypeInfo that GetTypeInfo created as a
            ' TypeInfoThreadSafe.
            e.UIThreadRow = DirectCast(e.TypeInfo, TypeInfoBase).GetUIThreadRow(e.RowInfo)
        End Sub

        Private Sub GetWorkerThreadRowInfo(ByVal sender As Object, ByVal e As GetWorkerThreadRowInfoEventArgs)
            e.RowInfo = DirectCast(e.TypeInfo, TypeInfoBase).GetWorkerThreadRowInfo(e.WorkerThreadRow)
        End Sub

        Private Sub GetPropertyDescriptors(ByVal sender As Object, ByVal e As GetPropertyDescriptorsEventArgs)
            e.PropertyDescriptors = DirectCast(e.TypeInfo, TypeInfoBase).UIDescriptors
        End Sub

        Private Sub GetTypeInfo(ByVal sender As Object, ByVal e As GetTypeInfoEventArgs)
            ' Property descriptors are read from the wrapped list server and wrapped in
            ' thread-safe type info.
            Dim properties = ListBindingHelper.GetListItemProperties(e.ListServerSource)
            e.TypeInfo = New TypeInfoThreadSafe(properties)
        End Sub

        ''' <summary>
        ''' Nothing is released here, so the wrapped list server stays with whoever supplied it.
        ''' </summary>
        Private Sub FreeListServer(ByVal sender As Object, ByVal e As ListServerGetOrFreeEventArgs)

        End Sub

        Private Sub GetListServer(ByVal sender As Object, ByVal e As ListServerGetOrFreeEventArgs)
            ' Every request gets the same list server that was passed to the constructor.
            e.ListServerSource = _listServer
        End Sub
    End Class
End Namespace
