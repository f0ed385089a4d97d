' A view model for check box data fields that adds nothing beyond constructors; the two-argument
' form also stores the owning part view model in ParentViewModel.
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.RealTimeData.Common

Friend Class DataFieldCheckBoxViewModel
  Inherits DataFieldViewModel

  Public Sub New(metadataField As DataPartField)
    MyBase.New(metadataField)
  End Sub

  Public Sub New(metadataField As DataPartField, parentViewModel As PartViewModelBase)
    MyBase.New(metadataField)
    Me.ParentViewModel = parentViewModel
  End Sub
End Class
