' Exposes one named field of a Row as a property that the grid can read and write. When the field
' is marked for string conversion, the property is reported as String and reads return the stored
' value's ToString text. Writes then go through the TypeConverter of the field's real type before
' they reach the row; otherwise values pass through unchanged. Components that are not Row
' instances are ignored on write and read as Nothing.
Imports System.ComponentModel
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.View

Namespace PartControls.List.Extensions
    Public Class RowProperyDescriptor : Inherits PropertyDescriptor
        Private ReadOnly _propertyType As Type
        Private ReadOnly _convertFromString As Boolean
        ''' <summary>
        ''' Set only when string conversion is on; when it is set, SetValue takes the converting
        ''' branch.
        ''' </summary>
        Private ReadOnly _converter As TypeConverter

        Public Sub New(name As String, propertyType As Type, convertFromString As Boolean)
            MyBase.New(name, Nothing)
            _propertyType = propertyType
            _convertFromString = convertFromString
            If _convertFromString Then
                _converter = TypeDescriptor.GetConverter(_propertyType)
            End If
        End Sub

        Public Overrides ReadOnly Property ComponentType As Type
            Get
                Return GetType(ListPartItemsSourceServer)
            End Get
        End Property

        Public Overrides ReadOnly Property IsReadOnly As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides Sub ResetValue(component As Object)
        End Sub

        Public Overrides Sub SetValue(component As Object, value As Object)
            Dim row As Row = TryCast(component, Row)
            If row Is Nothing Then
                Return
            End If

            If _converter IsNot Nothing Then
                ' An edited value is converted to the field's real type before it is stored. A
                ' cleared value of a field that is not text is stored as Nothing.
                If (value Is Nothing OrElse String.Empty.Equals(value)) AndAlso _propertyType IsNot GetType(String) Then
                    row(Me.Name) = Nothing
                Else
                    ' Example: for an Integer field the grid writes "42", ConvertFrom returns 42,
                    ' and the Integer is stored.
                    row(Me.Name) = _converter.ConvertFrom(value)
                End If
            Else
                row(Me.Name) = value
            End If
        End Sub

        ''' <summary>
        ''' Resetting is not supported, and ResetValue above does nothing.
        ''' </summary>
        Public Overrides Function CanResetValue(component As Object) As Boolean
            Return False
        End Function

        Public Overrides Function GetValue(component As Object) As Object
            Dim row As Row = TryCast(component, Row)
            If row Is Nothing Then
                Return Nothing
            End If

            If _convertFromString AndAlso row(Me.Name) IsNot Nothing Then
                ' Matches PropertyType returning String, so the grid receives text for converted
                ' fields.
                Return row(Me.Name).ToString()
            End If
            Return row(Me.Name)
        End Function

        Public Overrides Function ShouldSerializeValue(component As Object) As Boolean
            Return False
        End Function

        Public Overrides ReadOnly Property PropertyType As Type
            Get
                If _convertFromString Then
                    Return GetType(String)
                Else
                    Return _propertyType
                End If
            End Get
        End Property
    End Class
End Namespace
