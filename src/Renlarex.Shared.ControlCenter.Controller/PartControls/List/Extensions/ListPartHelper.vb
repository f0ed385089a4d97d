' Helpers for list parts. They build property descriptors for fields, wrap and detect rows that
' carry a NotLoadedObject, match a row against key values, route extended-verbose logging and
' expose an enumerable as an IList. The wrapper functions share two constants: a wrapper is
' recognized only by its KeyValue and unwrapped only from its fixed field key, so
' UnwrapNotLoadedObject works on rows built by GetNotLoadedRowWrapper. The descriptors created
' here are RowProperyDescriptor instances, which present converted fields as strings.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports DevExpress.Data
Imports Renlarex.Core.Data
Imports Renlarex.Core.Logging
Imports Renlarex.Core.Settings
Imports Renlarex.Shared.RealTimeData.Common

Namespace PartControls.List.Extensions
    Module ListPartHelper
        Private Const NotLoadedRowKeyValue As String = "__Not_Loaded_Row__"
        Private Const NotLoadedRowFieldKey As String = "__Not_Loaded_Row__"

        ''' <summary>
        ''' None and SelectedItem are written to the log; Details is suppressed by
        ''' LogListExtendedVerbose.
        ''' </summary>
        Public Enum ListLoggingType
            None
            SelectedItem
            Details
        End Enum

        
        ''' <summary>
        ''' Creates one descriptor per field, in field order. A field is flagged for string
        ''' conversion when it has a DataReference or its DataType is Language or DataRecord.
        ''' RowProperyDescriptor then shows and edits such fields as text.
        ''' </summary>
        Public Function GeneratePropertyDescriptorCollection(fields As IEnumerable(Of FieldElement)) As PropertyDescriptorCollection
            Dim propertyDescriptions As New PropertyDescriptorCollection(Nothing)
            Dim convertFromString As Boolean
            For Each field As FieldElement In fields
                convertFromString = False

                If field.DataReference IsNot Nothing Then
                    convertFromString = True
                End If

                If field.DataType = Enumerations.DataTypeExtended.Language Or field.DataType = Enumerations.DataTypeExtended.DataRecord Then
                    convertFromString = True
                End If

                propertyDescriptions.Add(New RowProperyDescriptor(field.Name, field.SystemType, convertFromString))
            Next

            Return propertyDescriptions
        End Function

        <Extension()> _
        Friend Function GetNotLoadedRowWrapper(notLoadedObject As NotLoadedObject) As Row
            If notLoadedObject Is Nothing Then
                Throw New ArgumentNullException("notLoadedObject")
            End If

            ' IsNotLoadedRow tests the sentinel KeyValue, and the object is stored under the field
            ' key that UnwrapNotLoadedObject reads back.
            Dim wrapper As New Row(1, 0) With {.KeyValue = NotLoadedRowKeyValue}
            wrapper.Fill(NotLoadedRowFieldKey, notLoadedObject)
            Return wrapper
        End Function

        <Extension()> _
        Friend Function UnwrapNotLoadedObject(row As Row) As NotLoadedObject
            If row Is Nothing Then
                Throw New ArgumentNullException("row")
            End If
            If Not row.IsNotLoadedRow Then
                Throw New InvalidOperationException(String.Format("The given row isn't a unloaded row object wrapper: {0}", row))
            End If

            Return DirectCast(row(NotLoadedRowFieldKey), NotLoadedObject)
        End Function

        <Extension()> _
        Public Function IsNotLoadedRow(row As DataContainer) As Boolean
            If row Is Nothing Then
                Throw New ArgumentNullException("row")
            End If

            ' Containers that are not Row instances are never treated as wrapper rows.
            Dim r As Row = TryCast(row, Row)
            If r IsNot Nothing Then
                Return IsNotLoadedRow(r)
            End If

            Return False
        End Function

        <Extension()> _
        Public Function IsNotLoadedRow(ByVal row As Row) As Boolean
            If row Is Nothing Then
                Throw New ArgumentNullException("row")
            End If

            ' Requires an exact, case-sensitive ordinal match with the sentinel. Any row carrying
            ' that KeyValue counts as a wrapper, whatever its fields hold.
            Return String.Equals(row.KeyValue, NotLoadedRowKeyValue, StringComparison.Ordinal)
        End Function


        ''' <summary>
        ''' Returns True only when every key matches; Nothing, empty keys or a Nothing row give
        ''' False. Values are compared by their ToString text, and Nothing on either side counts as
        ''' empty text. So a key value 5 (Integer) matches a row value "5", and a Nothing key value
        ''' matches a Nothing or empty row value.
        ''' </summary>
        Public Function VerifyRowByKeyValues(keyValues As IDictionary(Of String, Object), row As Row) As Boolean
            If keyValues Is Nothing Then
                Return False
            End If
            If keyValues.Count = 0 Then
                Return False
            End If
            If row Is Nothing Then
                Return False
            End If

            Dim fieldName As String
            Dim value As String
            For Each kv As KeyValuePair(Of String, Object) In keyValues
                fieldName = kv.Key
                Dim rowValue As String = String.Empty
                value = String.Empty

                If kv.Value IsNot Nothing Then
                    value = kv.Value.ToString()
                End If

                If row(fieldName) IsNot Nothing Then
                    rowValue = row(fieldName).ToString()
                End If


                If rowValue <> value Then
                    Return False
                End If
            Next


            Return True
        End Function

        <Extension()>
        Public Sub LogListExtendedVerbose(logger As ILogger)
            LogListExtendedVerbose(logger, ListLoggingType.None, Nothing, Nothing)
        End Sub

        <Extension()>
        Public Sub LogListExtendedVerbose(logger As ILogger, type As ListLoggingType)
            LogListExtendedVerbose(logger, type, Nothing, Nothing)
        End Sub

        <Extension()>
        Public Sub LogListExtendedVerbose(logger As ILogger, info As String, ParamArray args As Object())
            LogListExtendedVerbose(logger, ListLoggingType.None, info, args)
        End Sub

        ''' <summary>
        ''' All the other overloads end up here. Nothing is logged unless
        ''' LocalConfigSettings.ExtendedVerbose is set. Args are passed on only when there is at
        ''' least one; otherwise info is logged alone.
        ''' </summary>
        <Extension()>
        Public Sub LogListExtendedVerbose(logger As ILogger, type As ListLoggingType, info As String, ParamArray args As Object())
            If LocalConfigSettings.ExtendedVerbose = False Then
                Return
            End If

            Select Case type
                Case ListLoggingType.Details
                    'Nothing to do here;)
                Case Else
                    If args Is Nothing Then
                        logger.LogExtVerbose(info)
                    ElseIf args.Length = 0 Then
                        logger.LogExtVerbose(info)
                    Else
                         logger.LogExtVerbose(info, args)
                    End If

            End Select
  
        End Sub


        ''' <summary>
        ''' An IList(Of T) comes back as the same instance. Anything else is enumerated once by
        ''' ToList into a new list. Nothing in gives Nothing out.
        ''' </summary>
        <Extension()>
        Public Function AsIListForEnumeration(Of T)(enumerable As IEnumerable(Of T)) As IList(Of T)
            If enumerable Is Nothing Then
                Return Nothing
            End If

            Dim list As IList(Of T) = TryCast(enumerable, IList(Of T))
            If list IsNot Nothing Then
                Return list
            End If

            Return enumerable.ToList()
        End Function
    End Module
End Namespace
