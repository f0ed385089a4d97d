' Picks the cell data template for a list column from the metadata of the column view model.
' SelectTemplate first chooses an editable template from EditField when one exists, and otherwise
' from DisplayField. It tests indexed image, indexed text, string list, data reference and data
' class in that order, then falls back to the plain data type. A second pass replaces the text,
' numeric and combobox templates with their display-only counterparts when the column does not
' allow editing. That pass compares templates by reference, so if two properties hold the same
' instance, the first matching branch decides.
Imports System.Windows
Imports System.Windows.Controls
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

Namespace PartControls.List.View

    ''' <summary>
    ''' Defines the column content data template selector.
    ''' </summary>
    Public Class ListColumnDataTemplateSelector
        Inherits DataTemplateSelector
        ''' <summary>
        ''' The fourteen template properties are assigned from outside the class and none is checked
        ''' for Nothing, so an unset property makes SelectTemplate return Nothing for the case that
        ''' picks it.
        ''' </summary>
        Public Property ComboboxDisplayTemplate As DataTemplate
        Public Property EditableComboboxTemplate As DataTemplate
        Public Property ComboboxTemplate As DataTemplate
        Public Property StringDataRefereceDisplay As DataTemplate
        Public Property TextDisplayTemplate As DataTemplate
        Public Property TextTemplate As DataTemplate
        Public Property RtfTemplate As DataTemplate
        Public Property NumericDisplayTemplate As DataTemplate
        Public Property NumericTemplate As DataTemplate
        Public Property DateTemplate As DataTemplate
        Public Property CheckboxTemplate As DataTemplate
        Public Property DataClassTemplate As DataTemplate
        Public Property LabelTemplate As DataTemplate
        Public Property IndexedImageTemplate As DataTemplate

        ''' <summary>
        ''' Defines the datatemplate selector.
        ''' </summary>
        Public Overrides Function SelectTemplate(ByVal item As Object, container As DependencyObject) As DataTemplate
            ' TextTemplate is the fallback, returned unchanged when the item is not a
            ' ListColumnViewModel or when it has neither an edit field nor a display field.
            Dim result As DataTemplate = TextTemplate
            Dim given As ListColumnViewModel = TryCast(item, ListColumnViewModel)
            If given Is Nothing Then
                Return result
            End If
            ' A container that is not a FrameworkElement returns the fallback before any field
            ' metadata is examined.
            Dim element As FrameworkElement = TryCast(container, FrameworkElement)
            If element Is Nothing Then
                Return result
            End If
            ' EditField takes precedence: DisplayField is consulted only when EditField is
            ' Nothing, even if both are set.
            If given.EditField IsNot Nothing Then
                ' The indexed types need DataTypeIndexedInfos; without them the chain falls
                ' through to the data reference, data class and simple-type checks.
                If given.EditField.DataType = DataTypeDataRecord.IndexedImage AndAlso Not IsNothing(given.EditField.DataTypeIndexedInfos) Then
                    result = Me.IndexedImageTemplate
                ElseIf given.EditField.DataType = DataTypeDataRecord.IndexedText AndAlso Not IsNothing(given.EditField.DataTypeIndexedInfos) Then
                    ' Extensible columns get EditableComboboxTemplate and the others get
                    ' ComboboxTemplate, which the read-only pass below may still swap for
                    ' ComboboxDisplayTemplate.
                    result = If(given.IsExtensible, Me.EditableComboboxTemplate, Me.ComboboxTemplate)
                ElseIf given.EditField.DataType = DataTypeDataRecord.StringList AndAlso Not IsNothing(given.EditField.DataTypeIndexedInfos) Then
                    result = If(given.IsExtensible, Me.EditableComboboxTemplate, Me.ComboboxTemplate)
                ElseIf given.EditField.DataReference IsNot Nothing Then
                    ' For a data reference, extensibility wins first. Otherwise a String edit
                    ' field whose column has no EditPart, or a LightWeight edit mode, gets
                    ' StringDataRefereceDisplay, while any other reference gets ComboboxTemplate.
                    result = If(given.IsExtensible, Me.EditableComboboxTemplate, If(IsFixForStringRefencesInLightweightFilterNeeded(given), Me.StringDataRefereceDisplay, Me.ComboboxTemplate))
                ElseIf given.EditField.DataClass IsNot Nothing Then
                    result = Me.DataClassTemplate
                Else
                    ' Date and Time share DateTemplate, and simple types not listed here fall back
                    ' to TextTemplate.
                    Select Case given.EditField.DataTypeSimple
                        Case DataTypeSimple.Date
                            result = Me.DateTemplate
                        Case DataTypeSimple.Time
                            result = Me.DateTemplate
                        Case DataTypeSimple.Boolean
                            result = Me.CheckboxTemplate
                        Case DataTypeSimple.Decimal
                            result = Me.NumericTemplate
                        Case DataTypeSimple.String
                            ' Any positive IsFormattedText selects RtfTemplate; zero or a negative
                            ' value keeps the plain TextTemplate.
                            If given.EditField.IsFormattedText > 0 Then result = Me.RtfTemplate Else result = Me.TextTemplate
                        Case Else
                            result = Me.TextTemplate
                    End Select
                End If

            ElseIf given.DisplayField IsNot Nothing Then
                ' This branch mirrors the edit-field branch but tests DataTypeExtended. For
                ' references it uses the String_String type instead of the edit-mode helper.
                If given.DisplayField.DataType = DataTypeExtended.IndexedImage AndAlso Not IsNothing(given.DisplayField.DataTypeIndexedInfos) Then
                    result = Me.IndexedImageTemplate
                ElseIf given.DisplayField.DataType = DataTypeExtended.IndexedText AndAlso Not IsNothing(given.DisplayField.DataTypeIndexedInfos) Then
                    result = If(given.IsExtensible, Me.EditableComboboxTemplate, Me.ComboboxTemplate)
                ElseIf given.DisplayField.DataType = DataTypeExtended.StringList AndAlso Not IsNothing(given.DisplayField.DataTypeIndexedInfos) Then
                    result = If(given.IsExtensible, Me.EditableComboboxTemplate, Me.ComboboxTemplate)
                ElseIf given.DisplayField.DataReference IsNot Nothing Then
                    result = If(given.IsExtensible, Me.EditableComboboxTemplate, If(given.DisplayField.DataType = DataTypeExtended.String_String, Me.StringDataRefereceDisplay, Me.ComboboxTemplate))
                ElseIf given.DisplayField.DataClass IsNot Nothing Then
                    result = Me.DataClassTemplate
                Else
                    ' File_Simple and Time_Simple both map to DateTemplate, Boolean_Boolean to the
                    ' checkbox and Number_Float to the numeric template; String_String and every
                    ' other type get TextTemplate.
                    Select Case given.DisplayField.DataType
                        Case DataTypeExtended.File_Simple
                            result = Me.DateTemplate
                        Case DataTypeExtended.Time_Simple
                            result = Me.DateTemplate
                        Case DataTypeExtended.Boolean_Boolean
                            result = Me.CheckboxTemplate
                        Case DataTypeExtended.Number_Float
                            result = Me.NumericTemplate
                        Case DataTypeExtended.String_String
                            result = Me.TextTemplate
                        Case Else
                            result = Me.TextTemplate
                    End Select
                End If
            End If

            ' This is the read-only downgrade. Text becomes TextDisplayTemplate and Combobox
            ' becomes ComboboxDisplayTemplate. NumericTemplate becomes NumericDisplayTemplate only
            ' when there is no DisplayField or it has no DecimalPlacesDefinedByField; with a
            ' per-row decimal field the numeric template is kept. Date, checkbox, RTF, data class,
            ' image, editable combobox and string-reference templates are left as chosen.
            If Not given.IsEditingAllowed Then
                If result Is Me.TextTemplate Then
                    result = Me.TextDisplayTemplate
                ElseIf result Is Me.NumericTemplate AndAlso (given.DisplayField Is Nothing OrElse String.IsNullOrEmpty(given.DisplayField.DecimalPlacesDefinedByField)) Then
                    result = Me.NumericDisplayTemplate
                ElseIf result Is Me.ComboboxTemplate Then
                    result = Me.ComboboxDisplayTemplate
                End If
            End If

            Return result
        End Function

        ''' <summary>
        ''' Called only from the EditField branch, where EditField is known not to be Nothing. The
        ''' result is true for a String edit field when the column has no EditPart or its
        ''' NavigationPartEditMode is LightWeight.
        ''' </summary>
        Private Function IsFixForStringRefencesInLightweightFilterNeeded(column As ListColumnViewModel) As Boolean
            Return (column.EditPart Is Nothing OrElse column.EditPart.NavigationPartEditMode = ListPartEditMode.LightWeight) AndAlso column.EditField.DataTypeSimple = DataTypeSimple.String
        End Function
    End Class
End Namespace
