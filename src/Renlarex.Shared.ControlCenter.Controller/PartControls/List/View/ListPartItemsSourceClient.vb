' Serves a list part's rows from one in-memory row set and exposes them as an indexed, enumerable
' collection that raises change notifications. The base class is built with a page size taken from
' the list part's record limit. Each data result it delivers through OnDataRecived replaces the
' whole row set. When the set is swapped, listeners get a Reset. Changes made inside the current
' set are relayed to them unchanged. Every list operation quietly yields an empty result while no
' set is held.
Imports System.Collections.Specialized
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Core.Data

Namespace PartControls.List.View
    Friend Class ListPartItemsSourceClient
        Inherits ListPartItemsSourceBase
        Implements INotifyCollectionChanged

        ''' <summary>
        ''' Page size used only when no list part is supplied.
        ''' </summary>
        Public Const ClientListPageSize As Integer = 1000

        ''' <summary>
        ''' Backing set for the rows; it is Nothing until the first data result arrives.
        ''' </summary>
        Private _items As RowSet
        Protected Property Items As RowSet
            Get
                Return _items
            End Get
            Set(value As RowSet)
                ' Assigning the same instance again does nothing, so listeners get no redundant
                ' Reset.
                If Not ReferenceEquals(_items, value) Then
                    If _items IsNot Nothing Then
                        ' The handler is detached before the swap so the old set can no longer
                        ' push notifications for rows that are no longer shown.
                        RemoveHandler CType(_items, DataContainerSet).CollectionChanged, AddressOf Me.ItemsCollectionChanded
                    End If

                    _items = value

                    If _items IsNot Nothing Then
                        AddHandler CType(_items, DataContainerSet).CollectionChanged, AddressOf Me.ItemsCollectionChanded
                    End If

                    ' A Reset is raised because the whole contents changed, and listeners must
                    ' re-read Count and the items.
                    Me.RaiseCollectionChanged(New NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Reset))
                End If
            End Set
        End Property

        Public Sub New(ByVal workIn As PartControlBase.WorkerIn,
                       ByVal serviceGuid As Guid,
                       ByVal appContext As ApplicationContext,
                       ByVal listPart As ListPart,
                       ByVal partControl As IPartControl,
                       ByVal viewModel As ListPartViewModel,
                       ByVal dataEditPart As RealTimeData.Common.DataEditPart,
                       ByVal synchronizationContext As System.Threading.SynchronizationContext)

            ' The page size is computed before the base constructor runs, which is why GetPageSize
            ' is Shared.
            MyBase.New(workIn, serviceGuid, GetPageSize(listPart), appContext, listPart, partControl, viewModel, dataEditPart, synchronizationContext)
        End Sub

        Private Shared Function GetPageSize(ByVal listPart As ListPart) As Integer

            If listPart Is Nothing Then
                Return ClientListPageSize
            End If

            ' A zero or negative limit means none was set. The computed default is written back to
            ' the list part, so later calls reuse it and skip the builder.
            If listPart.RecordLimit <= 0 Then
                Dim weightedFieldCoefBuilder As New RealTimeData.Common.ResourceConsumptionLimitBuilderByWeightedFields()
                Dim recordLimit As RealTimeData.Common.ResourceConsumptionLimit = weightedFieldCoefBuilder.GetRecordLimit(listPart.GetResourceConsumptionIndex())
                listPart.RecordLimit = recordLimit.Default
            End If

            Return listPart.RecordLimit
        End Function

        ''' <summary>
        ''' Count and the members below act on the current row set. With no set they return 0,
        ''' Nothing, an empty enumerator, or do nothing, instead of throwing.
        ''' </summary>
        Public Overrides ReadOnly Property Count As Integer
            Get
                If Items Is Nothing Then Return 0
                Return CType(Items, DataContainerSet).Count
            End Get
        End Property

        Default Public Overrides Property Item(ByVal index As Integer) As RealTimeData.Common.Row
            Get
                If Items Is Nothing Then Return Nothing
                Return DirectCast(Items, DataContainerSet(Of RealTimeData.Common.Row))(index)
            End Get
            Set(ByVal value As RealTimeData.Common.Row)
                If Items Is Nothing Then Return
                DirectCast(Items, DataContainerSet(Of RealTimeData.Common.Row))(index) = value
            End Set
        End Property

        Public Overrides Sub Clear()
            If Items Is Nothing Then Return
            DirectCast(Items, DataContainerSet).Clear()
        End Sub

        Public Overrides Sub Insert(ByVal index As Integer, ByVal row As RealTimeData.Common.Row)
            If Items Is Nothing Then Return
            DirectCast(Items, DataContainerSet(Of RealTimeData.Common.Row)).Insert(index, row)
        End Sub

        Public Overrides Sub RemoveAt(ByVal index As Integer)
            If Items Is Nothing Then Return
            DirectCast(Items, DataContainerSet).RemoveAt(index)
        End Sub

        Public Overrides Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of RealTimeData.Common.Row)
            If Items Is Nothing Then Return Enumerable.Empty(Of RealTimeData.Common.Row)().GetEnumerator()
            Return DirectCast(Items, DataContainerSet(Of RealTimeData.Common.Row)).GetEnumerator()
        End Function

        ''' <summary>
        ''' Each result replaces the set outright and is not merged into it. Listeners are refreshed
        ''' through the Items setter.
        ''' </summary>
        Protected Overrides Sub OnDataRecived(ByVal data As RealTimeData.Common.DataQueryResult, ByVal fetchFactorIn As Integer)
            Me.Items = data.Rows
        End Sub

        ''' <summary>
        ''' Inner set changes are passed on with the same event args, but this object becomes the
        ''' sender.
        ''' </summary>
        Private Sub ItemsCollectionChanded(ByVal sender As Object,
                                           ByVal e As NotifyCollectionChangedEventArgs)
            Me.RaiseCollectionChanged(e)
        End Sub

#Region "INotifyCollectionChanged Members"

        Public Event CollectionChanged As System.Collections.Specialized.NotifyCollectionChangedEventHandler Implements System.Collections.Specialized.INotifyCollectionChanged.CollectionChanged

        ''' <summary>
        ''' Overridable so derived types can intercept every notification, both Resets and relayed
        ''' changes.
        ''' </summary>
        Protected Overridable Sub RaiseCollectionChanged(ByVal ea As NotifyCollectionChangedEventArgs)
            RaiseEvent CollectionChanged(Me, ea)
        End Sub

#End Region

    End Class

End Namespace
