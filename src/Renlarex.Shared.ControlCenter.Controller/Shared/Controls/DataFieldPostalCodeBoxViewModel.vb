' Extends the combobox field view model with two text box view models, one for the postal code
' number and one for the city. Each is built from its own DataPartField and shares the parent view
' model. The combined field takes its Label from the city model rather than from its own metadata
' field.
Imports Renlarex.[Shared].Presentation.Core
Imports Renlarex.[Shared].Presentation.Core.NamedDescription

Imports Renlarex.[Shared].RealTimeData.Common
Imports Renlarex.[Shared].ControlCenter.Controller.Tools.UIHelper


Namespace [Shared].Controls

Friend Class DataFieldPostalCodeBoxViewModel
    Inherits DataFieldComboboxViewModel


    Public Sub New (partControl As IPartControl, metadataField As DataPartField,
        parentViewModel As PartControls.PartViewModelBase,
        editFieldPostalCode As DataPartField, editFieldCity As DataPartField,
        allowLoadEntriesAsync As Boolean)
        ' The combobox base is built from the metadata field, and the two edit fields are wrapped
        ' separately below.
        MyBase.New (partControl, metadataField, parentViewModel)
        ' Both child models use the same parentViewModel, so they belong to the same part as the
        ' combobox.
        _postalCodeNumberModel = New DataFieldTextBoxViewModel (editFieldPostalCode, parentViewModel)
        _postalCodeCityModel = New DataFieldTextBoxViewModel (editFieldCity, parentViewModel)
    End Sub

    Private _postalCodeNumberModel As DataFieldTextBoxViewModel = Nothing

    Public ReadOnly Property PostalCodeNumberModel As DataFieldTextBoxViewModel
        Get
            Return _postalCodeNumberModel
        End Get
    End Property

    Private _postalCodeCityModel As DataFieldTextBoxViewModel = Nothing

    Public ReadOnly Property PostalCodeCityModel As DataFieldTextBoxViewModel
        Get
            Return _postalCodeCityModel
        End Get
    End Property

    Public Overrides ReadOnly Property Label As String
        Get
            ' Reads the city model's label, so the city field's label becomes the label of the
            ' whole postal code box.
            Return _postalCodeCityModel.Label
        End Get
    End Property

End Class
End Namespace
