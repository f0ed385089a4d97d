Imports System.Collections.Concurrent

''' <summary>
''' The services of the shown parts by their service Guid: each part keeps its BasePartService here
''' (metadata, request parameters, filters, drill-down, keyset), so the views, dialogs and export of the
''' part reach it through the part's ServiceGuid.
''' </summary>
Public NotInheritable Class ServiceManager

    Private Shared ReadOnly _current As New ServiceManager()
    Private ReadOnly _services As New ConcurrentDictionary(Of Guid, Object)()

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property Current As ServiceManager
        Get
            Return _current
        End Get
    End Property

    ''' <summary>
    ''' Registers the service under the key; a service registered before under it is replaced.
    ''' </summary>
    Public Sub Add(key As Guid, service As Object)
        _services(key) = service
    End Sub

    Public Sub Remove(key As Guid)
        Dim removed As Object = Nothing
        _services.TryRemove(key, removed)
    End Sub

    ''' <summary>
    ''' The service registered under the key, or Nothing when there is none of that type.
    ''' </summary>
    Public Function GetService(Of T As Class)(key As Guid) As T
        Dim service As Object = Nothing
        If _services.TryGetValue(key, service) Then
            Return TryCast(service, T)
        End If
        Return Nothing
    End Function

End Class
