' Ordered collection of LinkModel items, one collection for the ungrouped links and one per user
' group. Its Add overload wraps a link together with its query result, error flag and owning part,
' and rejects a null link with ArgumentNullException.
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.Presentation.Infrastructure.ViewModels

Namespace PartControls.Link.View

    Class LinkPartViewModel
        Inherits ObjectModel.ObservableCollection(Of LinkModel)

        Public Overloads Sub Add(link As LinkPartLink, queryResult As DataQueryResult, hasErrors As Boolean, presenter As LinkPartControl)

            If link Is Nothing Then Throw New ArgumentNullException("link")

            MyBase.Add(New LinkModel(link, hasErrors, queryResult, presenter))

        End Sub


    End Class

End Namespace
