' Turns one data row into a list item. Id holds the row's key field value. DisplayItems holds the
' values of fields with a Precedence above zero, in the order of the metadata field list. ToString
' returns Id, so controls that show an item as text display its key.
Imports Renlarex.[Shared].Presentation.Infrastructure

Namespace [Shared].Controls.FilterConfiguration
Public Class DataReferenceViewModel
    Inherits ViewModelBase

    Private _id As String
    Public Property Id As String
        Get
            Return Me._id
        End Get
        Set(value As String)
            SetValue(Of String)(_id, value, "Id")
        End Set
    End Property

    Private _displayItems As ObjectModel.ObservableCollection(Of String)
    Public Property DisplayItems As ObjectModel.ObservableCollection(Of String)
        Get
            Return Me._displayItems
        End Get
        Set(value As ObjectModel.ObservableCollection(Of String))
            SetValue(Of ObjectModel.ObservableCollection(Of String))(_displayItems, value, "DisplayItems")
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return Me.Id

    End Function

    Public Sub New(metadata As RealTimeData.Common.DataReference, data As RealTimeData.Common.Row)
        ' The key is read from the row under the field name given by KeyFieldName.
        Me.Id = data.Item(metadata.KeyFieldName)
        Me.DisplayItems = New ObjectModel.ObservableCollection(Of String)()
        metadata.Fields.ForEach(Sub(p)
                                    ' Fields with a Precedence of zero or less are left out;
                                    ' entries keep the field list order, not the precedence order.
                                    If (p.Precedence > 0) Then
                                        Me.DisplayItems.Add(data.Item(p.Name))
                                    End If
                                End Sub)
    End Sub


End Class
End Namespace
