' A Row collection that gives data-binding consumers its item properties from a field list instead
' of from Row's own members. Through ITypedList, GetItemProperties builds property descriptors
' from the stored fields on every call. Both constructors reject a Nothing field list, and the
' second one also starts with existing rows.
Imports Renlarex.Core.Collections
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.Extensions

Namespace [Shared]
    Public Class ObservableTypedRows
        Inherits ObservableCollectionEx(Of Row)
        Implements ComponentModel.ITypedList

        ''' <summary>
        ''' This is set once in a constructor and read on each GetItemProperties call; after
        ''' construction it is never Nothing.
        ''' </summary>
        Private ReadOnly _fields As IEnumerable(Of FieldElement)

        Public Sub New(ByVal fields As IEnumerable(Of FieldElement))
            If fields Is Nothing Then
                Throw New ArgumentNullException("fields")
            End If

            _fields = fields
        End Sub

        Public Sub New(ByVal fields As IEnumerable(Of FieldElement), ByVal rows As IEnumerable(Of Row))
            ' VB requires MyBase.New to come first, so the rows reach the base before fields is
            ' checked for Nothing.
            MyBase.New(rows)

            If fields Is Nothing Then
                Throw New ArgumentNullException("fields")
            End If

            _fields = fields
        End Sub

        Public Function GetListName(ByVal listAccessors() As System.ComponentModel.PropertyDescriptor) As String Implements System.ComponentModel.ITypedList.GetListName
            ' The list name is always empty and listAccessors is ignored.
            Return String.Empty
        End Function

        Public Function GetItemProperties(ByVal listAccessors() As System.ComponentModel.PropertyDescriptor) As System.ComponentModel.PropertyDescriptorCollection Implements System.ComponentModel.ITypedList.GetItemProperties
            ' Descriptors are built again from _fields on each call; listAccessors is ignored, so
            ' every binding level gets the same set.
            Return ListPartHelper.GeneratePropertyDescriptorCollection(_fields)
        End Function
    End Class
End Namespace
