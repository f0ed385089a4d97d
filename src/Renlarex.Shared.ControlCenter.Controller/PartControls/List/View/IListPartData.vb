Imports Renlarex.Shared.RealTimeData.Common

Namespace PartControls.List.View

    ''' <summary>
    ''' Raised when a data query of a list part has loaded its rows.
    ''' </summary>
    Public Delegate Sub DataQueryLoadedHandler(sender As Object, e As EventArgs(Of DataQueryResult))

    ''' <summary>
    ''' Raised when loading the rows of a list part failed.
    ''' </summary>
    Public Delegate Sub ExceptionOccuredHandler(sender As Object, e As EventArgs(Of Exception))

    ''' <summary>
    ''' The rows source of a list part (client or server mode): loading state, total line and look-up of
    ''' rows by their key values.
    ''' </summary>
    Public Interface IListPartData
        Inherits IList(Of Row)
        Event BeginLoadingData As EventHandler
        Event EndLoadingData As EventHandler
        Event DataLoaded As DataQueryLoadedHandler
        Event ExceptionOccured As ExceptionOccuredHandler
        ReadOnly Property DataBindingObject As Object
        Function FindRowByKeyValues(keyValues As KeyFieldValues) As Row
        Function FindRowByKeyValues(keyValues As KeyFieldValues, ByRef index As Integer) As Row
        Function FindRowByKeyValues(keyValues As IDictionary(Of String, Object)) As Row
        Function FindRowsByKeyValues(keyValuesList As IEnumerable(Of KeyFieldValues)) As IEnumerable(Of Row)
        ReadOnly Property HasData As Boolean
        ReadOnly Property HasDataLoaded As Boolean
        ReadOnly Property HasMoreData As Boolean
        ReadOnly Property IsLoadingData As Boolean
        ReadOnly Property TotalLine As Row
    End Interface

    ''' <summary>
    ''' One displayed cell of a list part row.
    ''' </summary>
    Public Interface IListPartItem
        ReadOnly Property Alignment As HorizontalAlignment
        Property Color As Brush
        Property RawValue As Object
        Property Value As String
    End Interface

End Namespace
