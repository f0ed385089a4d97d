Imports DevExpress.Xpf.Bars
Imports DevExpress.Xpf.PivotGrid
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

Public Partial Class HeaderMenuHelper

    ''' <summary>
    ''' Checks the item of the submenu whose subtype (third slot of its Tag) matches the field's
    ''' SummaryType, with the same mapping as OnSummaryTypeClicked, and unchecks the others.
    ''' </summary>
    Private Shared Sub UpdateSummaryItemsCheckState(field As PivotGridField, barItem As BarSubItem)
        Dim current As PivotPartFieldSubType
        Select Case field.SummaryType
            Case FieldSummaryType.Count
                current = PivotPartFieldSubType.Count
            Case FieldSummaryType.Max
                current = PivotPartFieldSubType.Maximum
            Case FieldSummaryType.Min
                current = PivotPartFieldSubType.Minimum
            Case Else
                current = PivotPartFieldSubType.Sum
        End Select

        For Each link As BarItemLink In barItem.ItemLinks
            Dim checkItem = TryCast(link.Item, BarCheckItem)
            If checkItem IsNot Nothing Then
                checkItem.IsChecked = CType(DirectCast(checkItem.Tag, Object())(2), PivotPartFieldSubType) = current
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks the item of the submenu whose display type matches the field's SummaryDisplayType.
    ''' </summary>
    Private Shared Sub UpdateSummaryDisplayTypeItemsCheckState(field As PivotGridField, barItem As BarSubItem)
        For Each link As BarItemLink In barItem.ItemLinks
            Dim checkItem = TryCast(link.Item, BarCheckItem)
            If checkItem IsNot Nothing Then
                checkItem.IsChecked = CType(DirectCast(checkItem.Tag, Object())(2), FieldSummaryDisplayType) = field.SummaryDisplayType
            End If
        Next
    End Sub

    ''' <summary>
    ''' The field a header menu was opened for: the menu's data context is the field itself. Any
    ''' other data context gives Nothing, and the submenu is then left as it is.
    ''' </summary>
    Private Shared Function GetFieldFromDataContext(dataContext As Object, fieldName As String) As PivotGridField
        Return TryCast(dataContext, PivotGridField)
    End Function

End Class
