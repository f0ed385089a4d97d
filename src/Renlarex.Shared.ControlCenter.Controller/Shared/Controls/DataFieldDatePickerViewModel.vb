' View model for the date-picker field, built on DataFieldFromToViewModel. The constructors
' forward to the base and, where one is given, record the parent part view model. The edit mask
' and display format both come from PartHelper.GetDateTimeMask for the field's DataType.
Imports Renlarex.Shared.RealTimeData.Common

Namespace [Shared].Controls
Friend Class DataFieldDatePickerViewModel
    Inherits DataFieldFromToViewModel

    Public Sub New(metadataField As DataPartField)
        ' This overload leaves ParentViewModel unset.
        MyBase.New(metadataField)
    End Sub

    Public Sub New(metadataField As DataPartField, defaultValue As String)
        MyBase.New(metadataField, defaultValue)
        _New(metadataField, Nothing)
    End Sub

    Public Sub New(metadataField As DataPartField, defaultValue As String, parentViewModel As PartControls.PartViewModelBase)
        MyBase.New(metadataField, defaultValue)
        _New(metadataField, parentViewModel)
    End Sub

    Public Sub New(metadataField As DataPartField, parentViewModel As PartControls.PartViewModelBase)
        MyBase.New(metadataField)
        _New(metadataField, parentViewModel)
    End Sub

    ''' <summary>
    ''' Assigns only the parent view model; metadataField is not used here.
    ''' </summary>
    Private Sub _New(metadataField As DataPartField, parentViewModel As PartControls.PartViewModelBase)
        Me.ParentViewModel = parentViewModel
    End Sub

    ReadOnly Property Mask() As String
        Get
            ' The mask is the same string as the display format.
            Return DisplayFormatString
        End Get
    End Property

    ReadOnly Property DisplayFormatString As String
        Get
            Return PartHelper.GetDateTimeMask(DataType)
        End Get
    End Property

    ''' <summary>
    ''' The date-picker control subscribes to this event in its ViewModel setter.
    ''' </summary>
    Public Event ClosePopupManuel()
End Class
End Namespace
