' View model for one end of a from/to field pair on a data part. It adds a Name that can differ
' from the metadata name, the names of the partner fields, and a separately stored default value.
' ValidateFromTo checks that this field's invariant value does not exceed the partner's "to"
' value. PrepareMacroArgs and BuildModel extend the base behaviour for renamed fields and for
' defaults on otherwise untouched fields.
Imports Renlarex.Shared.Presentation.Infrastructure.ViewModels
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Exceptions

Namespace [Shared]

    Friend Class DataFieldFromToViewModel
        Inherits DataFieldViewModel

        ''' <summary>
        ''' Holds an override name; while it is Nothing, Name falls back to the base class name.
        ''' </summary>
        Private _name As String

#Region "Constructor"


        Public Sub New(metadataField As DataPartField)
            ' The parameterless default form uses the metadata field's own default value.
            MyClass.New(metadataField, metadataField.DefaultValue)
        End Sub

        Public Sub New(metadataField As DataPartField, defaultValue As String)
            MyBase.New(metadataField)
            ' Name is copied from metadata at construction, so later renaming changes only this
            ' instance's _name.
            Name = metadataField.Name
            Me.DefaultValue = defaultValue
        End Sub
#End Region

        Public Overrides Property Name As String
            Get
                ' An empty string counts as a set name here; only Nothing falls back to the base
                ' name.
                If (Not _name Is Nothing) Then
                    Return _name
                End If
                Return MyBase.Name
            End Get
            Set(value As String)
                _name = value
            End Set
        End Property

        ''' <summary>
        ''' NameTo is non-empty only on the "from" field and names its partner "to" field;
        ''' ValidateFromTo does nothing while it is empty.
        ''' </summary>
        Private _NameTo As String = ""
        Public Property NameTo As String
            Get
                Return _NameTo
            End Get
            Set(value As String)
                SetValue(_NameTo, value, "NameTo")
            End Set
        End Property

        ''' <summary>
        ''' NameFrom is the reverse link, set on the "to" field to name its "from" partner.
        ''' </summary>
        Private _NameFrom As String = ""
        Public Property NameFrom As String
            Get
                Return _NameFrom
            End Get
            Set(value As String)
                SetValue(_NameFrom, value, "NameFrom")
            End Set
        End Property

        ''' <summary>
        ''' The default is stored locally instead of in the base class and starts as an empty
        ''' string.
        ''' </summary>
        Private _defaultValue As String = ""
        Public Overrides Property DefaultValue As String
            Get
                Return _defaultValue
            End Get
            Set(value As String)
                _defaultValue = value
            End Set
        End Property

        ''' <summary>
        ''' Returns an empty string when the pair is valid or cannot be checked, and the
        ''' FromToInvalid text when the comparison rejects it.
        ''' </summary>
        Public Function ValidateFromTo(valueInvariantTo As String) As String
            Dim result As String = ""

            ' Only the "from" field of a pair validates, because only it has NameTo set.
            If (NameTo.Length > 0) Then
                Dim valueFrom As String = ValueInvariant

                ' A blank value on either side skips the comparison, so a half-filled range is
                ' accepted.
                If ((valueFrom.Length > 0) And (valueInvariantTo.Length > 0)) Then
                    Try
                        ' The comparison uses the field's metadata data type and requires from
                        ' less than or equal to to. For example, from "5" and to "3" in a numeric
                        ' field is expected to be rejected.
                        ValidationHelper.CompareValues(Title, _metadataField.DataType, valueFrom, valueInvariantTo, ComparerEnum.CompareLessEqual)
                    Catch ex As ValidationException
                        ' A ValidationException becomes the user message. Any other exception,
                        ' such as unparsable input, leaves the result empty.
                        result = My.Resources.FromToInvalid
                    Catch ex As System.Exception
                        'no validation message
                    End Try
                End If
            End If

            Return result
        End Function

        ''' <summary>
        ''' Set the FromField or ToField information for the Macro arguments
        ''' </summary>
        ''' <param name="args"></param>
        Protected Overrides Sub PrepareMacroArgs(args As MacroHandlerExecuteMacroEventArgs)

            ' Macro flags are set only when the field has been renamed: both Name and NameOriginal
            ' are non-empty and they differ.
            If Not (String.IsNullOrEmpty(Name) OrElse String.IsNullOrEmpty(NameOriginal) OrElse String.Equals(Name, NameOriginal)) Then
                If (String.IsNullOrEmpty(NameFrom) AndAlso Not String.IsNullOrEmpty(NameTo)) Then
                    ' A field with only a NameTo partner is marked as a from field, depending on
                    ' the partner name's suffix.
                    args.IsFromField = NameTo.EndsWith("Bis")
                End If

                If (Not String.IsNullOrEmpty(NameFrom) AndAlso String.IsNullOrEmpty(NameTo)) Then
                    ' A field with only a NameFrom partner is marked as a to field, depending on
                    ' its partner name's suffix.
                    args.IsToField = NameFrom.EndsWith("Von")
                End If
            End If
        End Sub

        ''' <summary>
        ''' Extends the base model building so that, on a dirty-only pass, a field with a default
        ''' value is written even when the base call did not find it.
        ''' </summary>
        Public Overrides Sub BuildModel(ByVal data As Renlarex.Core.Data.DataContainer, isDirtyOnly As Boolean, ByRef found As Boolean)
            MyBase.BuildModel(data, isDirtyOnly, found)

            ' Not binds tighter than And, so this reads: not found, dirty-only pass, a data class
            ' present and a non-blank default.
            If (Not found And isDirtyOnly AndAlso Not _metadataField.DataClass Is Nothing AndAlso Not String.IsNullOrWhiteSpace(DefaultValue)) Then
                found = True
                ' The value is written under the possibly overridden Name, and found is set first
                ' so the caller sees that the field contributed.
                data(Name) = ValueObject
                UpdateRepresentationInformation(data)

            End If
        End Sub
    End Class
End Namespace
