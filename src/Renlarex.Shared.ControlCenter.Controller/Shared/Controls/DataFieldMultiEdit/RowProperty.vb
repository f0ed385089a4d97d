' Exposes a data field view model as a property descriptor that applies to RowViewModel
' components. The descriptor takes its name from the field, and its value is the stored field
' itself. GetValue and SetValue read and replace one field that every component sharing this
' descriptor sees. Resetting is refused, and the value is never marked for serialization.
Imports System.ComponentModel

Namespace [Shared].Controls.DataFieldMultiEdit
Friend Class RowProperty
    Inherits PropertyDescriptor

    Private _field As DataFieldViewModel

    Public Sub New(field As DataFieldViewModel)
        ' The descriptor name comes from field.Name, and no attributes are attached.
        MyBase.New(field.Name, Nothing)
        _field = field
    End Sub

    Public ReadOnly Property Field As DataFieldViewModel
        Get
            Return _field
        End Get
    End Property

    Public Overrides Function CanResetValue(component As Object) As Boolean
        Return False
    End Function

    Public Overrides ReadOnly Property ComponentType As Type
        Get
            Return GetType(RowViewModel)
        End Get
    End Property

    Public Overrides Function GetValue(component As Object) As Object
        ' The component argument is ignored, so every row gets the same field instance back.
        Return _field
    End Function

    Public Overrides ReadOnly Property IsReadOnly As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property PropertyType As Type
        Get
            Return GetType(DataFieldViewModel)
        End Get
    End Property

    Public Overrides Sub ResetValue(component As Object)
        Throw New NotSupportedException()
    End Sub

    Public Overrides Sub SetValue(component As Object, value As Object)
        ' DirectCast throws InvalidCastException when the value is not a DataFieldViewModel, and
        ' the new field then applies to all components.
        _field = DirectCast(value, DataFieldViewModel)
    End Sub

    Public Overrides Function ShouldSerializeValue(component As Object) As Boolean
        Return False
    End Function
End Class
End Namespace
