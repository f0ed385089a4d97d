Imports System.Collections.ObjectModel
Imports Renlarex.Core.Data

Namespace [Shared]

    ''' <summary>
    ''' One message shown in the failures list of a dialog: for the whole dialog, for a table row
    ''' (sub-part and row uuid), for a field, or for a selection macro. The list shows ToString.
    ''' </summary>
    Public Class DialogErrorItem

        Public Property SubPartName As String = String.Empty
        Public Property Uuid As String = String.Empty
        Public Property FieldName As String = String.Empty
        Public Property FieldTitle As String = String.Empty
        Public Property Message As String = String.Empty
        Public Property Severity As DataActionResultMessageSeverity
        ''' <summary>
        ''' What the item reports on: set by the Create functions below.
        ''' </summary>
        Public Property Type As DialogErrorItemType
        ''' <summary>
        ''' True for errors (Error and Fatal); infos, warnings and transient faults are not.
        ''' </summary>
        Public ReadOnly Property IsError As Boolean
            Get
                Return Severity = DataActionResultMessageSeverity.Error OrElse Severity = DataActionResultMessageSeverity.Fatal
            End Get
        End Property
        Public Property DetailText As String = String.Empty
        ''' <summary>
        ''' For a macro error: the position of the wrong character in the macro text.
        ''' </summary>
        Public Property Position As Integer

        ''' <summary>
        ''' The message, led by the field title where the message belongs to a field.
        ''' </summary>
        Public ReadOnly Property ErrorText As String
            Get
                If String.IsNullOrEmpty(FieldTitle) Then
                    Return Message
                End If
                Return FieldTitle & ": " & Message
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return ErrorText
        End Function

        Public Shared Function CreateDialogError(message As String, severity As DataActionResultMessageSeverity, detailText As String) As DialogErrorItem
            Return New DialogErrorItem With {.Type = DialogErrorItemType.DialogAction, .Message = message, .Severity = severity, .DetailText = detailText}
        End Function

        Public Shared Function CreateRowError(subPartName As String, uuid As String, message As String, severity As DataActionResultMessageSeverity, detailText As String) As DialogErrorItem
            Return New DialogErrorItem With {.Type = DialogErrorItemType.TableRow, .SubPartName = subPartName, .Uuid = uuid, .Message = message, .Severity = severity, .DetailText = detailText}
        End Function

        Public Shared Function CreateFieldError(subPartName As String, uuid As String, fieldName As String, fieldTitle As String, message As String, severity As DataActionResultMessageSeverity, detailText As String) As DialogErrorItem
            Return New DialogErrorItem With {.Type = DialogErrorItemType.SingleField, .SubPartName = subPartName, .Uuid = uuid, .FieldName = fieldName, .FieldTitle = fieldTitle, .Message = message, .Severity = severity, .DetailText = detailText}
        End Function

        Public Shared Function CreateMacroError(fieldName As String, fieldTitle As String, message As String, severity As DataActionResultMessageSeverity, position As Integer) As DialogErrorItem
            Return New DialogErrorItem With {.Type = DialogErrorItemType.Macro, .FieldName = fieldName, .FieldTitle = fieldTitle, .Message = message, .Severity = severity, .Position = position}
        End Function

        ''' <summary>
        ''' Builds the field reference: subPartName + "." + uuid + "-" + fieldName, or the field name alone
        ''' when the field is not in a sub-part.
        ''' </summary>
        Public Shared Function BuildFullname(subPartName As String, uuid As String, fieldName As String) As String
            If String.IsNullOrEmpty(subPartName) Then
                Return fieldName
            End If
            Return subPartName & "." & uuid & "-" & fieldName
        End Function

        ''' <summary>
        ''' Splits a field reference built by BuildFullname into its parts.
        ''' </summary>
        Public Shared Sub ParseFullnameWithUuid(fullname As String, ByRef subPartName As String, ByRef uuid As String, ByRef fieldName As String)
            subPartName = String.Empty
            uuid = String.Empty
            fieldName = String.Empty
            If String.IsNullOrEmpty(fullname) Then
                Return
            End If
            Dim dot = fullname.IndexOf("."c)
            If dot < 0 Then
                fieldName = fullname
                Return
            End If
            subPartName = fullname.Substring(0, dot)
            Dim rest = fullname.Substring(dot + 1)
            Dim dash = rest.LastIndexOf("-"c)
            If dash < 0 Then
                uuid = rest
            Else
                uuid = rest.Substring(0, dash)
                fieldName = rest.Substring(dash + 1)
            End If
        End Sub

    End Class

    ''' <summary>
    ''' The failures list of a dialog; new messages go on top.
    ''' </summary>
    Public Class DialogErrorItems
        Inherits ObservableCollection(Of DialogErrorItem)

        Public Sub AddOnTop(item As DialogErrorItem)
            Me.Insert(0, item)
        End Sub

        ''' <summary>
        ''' Removes the errors of the field.
        ''' </summary>
        Public Overloads Sub Remove(fieldName As String)
            For Each errorItem In Me.Where(Function(i) i.FieldName = fieldName).ToList()
                MyBase.Remove(errorItem)
            Next
        End Sub

        ''' <summary>
        ''' Removes the errors of the field in the given row (uuid) of the given sub-part.
        ''' </summary>
        Public Overloads Sub Remove(subPartName As String, uuid As String, fieldName As String)
            For Each errorItem In Me.Where(Function(i) i.SubPartName = subPartName AndAlso i.Uuid = uuid AndAlso i.FieldName = fieldName).ToList()
                MyBase.Remove(errorItem)
            Next
        End Sub

    End Class

End Namespace
