' On load, sets the service, copies the part's drilldown setting onto the master view model's
' metadata, then runs the master's update with the search text.
Namespace PartControls.DataSearch

    Partial Public Class DataSearchPartControl
        Inherits PartControlBase

        Protected Overrides Async Function UpdateOnLoadAsync(searchText As String, autoSearch As Boolean, cancellationToken As Threading.CancellationToken) As Task
            SetService()


            Me._viewModel.Master.Metadata.Drilldown = MyMetadata.Drilldown

            Await Me._viewModel.Master.UpdateAsync(searchText, autoSearch, cancellationToken)
        End Function

    End Class

End Namespace
