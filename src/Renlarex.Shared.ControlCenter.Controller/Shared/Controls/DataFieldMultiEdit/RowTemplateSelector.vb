' Gives the generic-position template to grid rows whose RowViewModel DataFieldMultiEditHelper
' reports as not using the standard template. All other rows are left to the base selector.
Imports System.Windows
Imports System.Windows.Controls

Namespace [Shared].Controls.DataFieldMultiEdit
    Friend Class RowTemplateSelector
        Inherits System.Windows.Controls.DataTemplateSelector

#Region "Fields"

        Private _GenericPositionTemplate As DataTemplate

#End Region

#Region "Properties"

        ''' <summary>
        ''' Gets or sets the Template for generic positions.
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property GenericPositionTemplate As DataTemplate
            Get
                Return _GenericPositionTemplate
            End Get
            Set(value As DataTemplate)
                _GenericPositionTemplate = value
            End Set
        End Property

#End Region

#Region "Overrides"

        Public Overrides Function SelectTemplate(item As Object, container As DependencyObject) As DataTemplate
            ' item is expected to be a DevExpress RowData, and its Row must be a RowViewModel or
            ' the DirectCast below throws.
            Dim rowData As DevExpress.Xpf.Grid.RowData = TryCast(item, DevExpress.Xpf.Grid.RowData)

            ' Rows with no data object fall through to the base selector.
            If rowData.Row IsNot Nothing Then
                If DataFieldMultiEditHelper.RowHasStandardTemplate(DirectCast(rowData.Row, RowViewModel)) = False Then
                    Return GenericPositionTemplate
                End If
            End If

            ' The base DataTemplateSelector in WPF returns Nothing.
            Return MyBase.SelectTemplate(item, container)
        End Function

#End Region

    End Class
End Namespace
