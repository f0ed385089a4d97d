Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common

Namespace [Shared].Controls.DataFieldMultiEdit

    ''' <summary>
    ''' One field of a row shown through a position template: the row's data field and its label.
    ''' </summary>
    Friend Class PositionTemplateField

        Public Sub New(dataField As DataFieldViewModel, isLabelVisible As Boolean)
            Me.DataField = dataField
            Me.LabelVisibility = If(isLabelVisible, System.Windows.Visibility.Visible, System.Windows.Visibility.Collapsed)
        End Sub

        Public ReadOnly Property DataField As DataFieldViewModel

        Public ReadOnly Property Label As String
            Get
                Return DataField.Label
            End Get
        End Property

        Public ReadOnly Property LabelVisibility As System.Windows.Visibility

    End Class

    ''' <summary>
    ''' The description of a multi-edit row laid out by a template other than "Standard": the row's data
    ''' fields in the order of the template's fields.
    ''' </summary>
    Friend Class PositionTemplateViewModel
        Inherits ViewModelBase

        Private ReadOnly _templateFields As New List(Of PositionTemplateField)()

        Public Sub New(dataFields As DialogDataFields, templateMetadata As MultiDataEditPartTemplate, part As PartControlBase, metadata As MultiDataEditPart, parentPartViewModel As PartViewModelBase, parentDataFieldViewModel As DataFieldMultiEditViewModel)
            If templateMetadata IsNot Nothing AndAlso templateMetadata.Fields IsNot Nothing AndAlso dataFields IsNot Nothing Then
                For Each templateField In templateMetadata.Fields
                    Dim dataField As DataFieldViewModel = Nothing
                    If dataFields.TryGetValue(templateField.Name, dataField) Then
                        _templateFields.Add(New PositionTemplateField(dataField, templateField.IsLabelVisible))
                    End If
                Next
            End If
        End Sub

        Public ReadOnly Property TemplateFields As List(Of PositionTemplateField)
            Get
                Return _templateFields
            End Get
        End Property

    End Class

End Namespace
