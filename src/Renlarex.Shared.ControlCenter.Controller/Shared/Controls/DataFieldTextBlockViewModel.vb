' Text block view model that adds nothing to the base data field view model.
Imports Renlarex.[Shared].RealTimeData.Common

Namespace [Shared].Controls
Friend Class DataFieldTextBlockViewModel
    Inherits DataFieldViewModel

    Public Sub New(ByVal metadataField As DataPartField)
        MyBase.New(metadataField)
    End Sub
End Class
End Namespace
