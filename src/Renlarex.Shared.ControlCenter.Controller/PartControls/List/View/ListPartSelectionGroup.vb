' Holds one named group of selection fields for a list part and builds its field view models from
' field metadata. AddField resolves the field's data class from the main view model's
' SelectionPart metadata, wraps the field in a SelectionPartFieldItemViewModel and keeps it only
' when that produced data fields. Name and Fields raise change notifications through SetValue.
Imports System.Collections.ObjectModel
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Selection.View
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common

Namespace PartControls.List.View
    Friend Class ListPartSelectionGroup
        Inherits ViewModelBase

#Region " Properties "

        Private _mainViewModel As PartViewModelBase
        Private _name As String
        Private _fields As ObservableCollection(Of SelectionPartFieldItemViewModel)

#End Region


#Region " Constructor "

        Public Sub New(ByVal groupName As String, ByVal mainViewModel As PartViewModelBase)
            _mainViewModel = mainViewModel
            Fields = New ObservableCollection(Of SelectionPartFieldItemViewModel)
            _name = groupName
        End Sub

#End Region

#Region " Public Properties "

        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                SetValue(_name, value, "Name")
            End Set
        End Property

        Public Property Fields() As ObservableCollection(Of SelectionPartFieldItemViewModel)
            Get
                Return _fields
            End Get
            Set(ByVal value As ObservableCollection(Of SelectionPartFieldItemViewModel))
                SetValue(_fields, value, "Fields")
            End Set
        End Property

#End Region

#Region " Methods "

        ''' <summary>
        ''' Null metadata is ignored. tabOrder is shared with the caller by reference: with tabOrder
        ''' 3, a kept field is built with 3 and the caller then sees 4, while a field with no data
        ''' fields is dropped and the counter stays at 3, so the next field takes that number.
        ''' </summary>
        Public Sub AddField(fieldMetadata As SelectionPartField, ByRef tabOrder As Integer)
            If fieldMetadata Is Nothing Then
                Return
            End If

            If Not String.IsNullOrEmpty(fieldMetadata.DataClassFullName) Then
                ' CType throws if the main view model's Metadata is not a SelectionPart; the
                ' resolved data class is written back onto the passed metadata object.
                Dim selectionPart = CType(_mainViewModel.Metadata, SelectionPart)
                fieldMetadata.DataClass = selectionPart.DataClasses.TryGetItem(fieldMetadata.DataClassFullName)
            End If

            Dim fieldGroup As SelectionPartFieldItemViewModel = Nothing
            Dim field As SelectionPartFieldItemViewModel = New SelectionPartFieldItemViewModel(_mainViewModel, fieldMetadata, tabOrder)

            If field.MyDataFields.Count > 0 Then
                Fields.Add(field)
                tabOrder += 1
            End If
        End Sub

#End Region
    End Class
End Namespace
