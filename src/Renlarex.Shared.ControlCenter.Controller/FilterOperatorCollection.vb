' Holds a catalog of filter operators built once in the constructor, and hands out views of it.
' GetOperators picks the operators that suit a column's data type, calculation title and data
' reference. Item looks one up by key, and SplitStandardOperatorAndValue takes a leading symbol
' off typed filter text. Every view holds the same FilterOperator instances, so the
' CalculationTitle that GetOperators sets on the Calculation operator changes its Title wherever
' that instance is held.
Imports System.Collections.ObjectModel
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

''' <summary>
''' FilterOperatorCollection
''' </summary>
Public Class FilterOperatorCollection

#Region "Constructors"
	''' <summary>
	''' Default constructor
	''' </summary>
	Public Sub New()
		AddStandardOperators()
		AddExtendedOperators()
	End Sub

	''' <summary>
	''' Standard operators are always added; the extended ones are added only when
	''' standardOperatorsOnly is False.
	''' </summary>
	Public Sub New(standardOperatorsOnly As Boolean)
		If standardOperatorsOnly Then
			AddStandardOperators()
		Else
			AddStandardOperators()
			AddExtendedOperators()
		End If
	End Sub

#End Region

#Region "Fields"

	''' <summary>
	''' Order matters for splitting, which takes the first operator whose symbol matches. The
	''' two-character symbols come first, so "=&lt;3" matches LowerOrEqual before the lone "=" of
	''' EqualsOrNull.
	''' </summary>
	Private _operators As New ObservableCollection(Of FilterOperator)

#End Region

#Region "Methods Initialize Operators"

	Private Sub AddStandardOperators()
		_operators.Add(New FilterOperator(FilterType.WithoutClipper, "<>", "><", My.Resources.FilterUnequal, False))
		_operators.Add(New FilterOperator(FilterType.GreaterOrEqual, ">=", "=>", My.Resources.FilterGreaterOrEqual, False))
		_operators.Add(New FilterOperator(FilterType.LowerOrEqual, "<=", "=<", My.Resources.FilterLowerOrEqual, False))
		_operators.Add(New FilterOperator(FilterType.EqualsOrNull, "=", "", My.Resources.FilterEqual, False))
		_operators.Add(New FilterOperator(FilterType.Greater, ">", "", My.Resources.FilterGreater, False))
		_operators.Add(New FilterOperator(FilterType.Lower, "<", "", My.Resources.FilterLower, False))
	End Sub

	Private Sub AddExtendedOperators()
		_operators.Add(New FilterOperator(FilterType.Between, My.Resources.FilterBetween, False))
		_operators.Add(New FilterOperator(FilterType.StringBegins, My.Resources.FilterBeginsWith, True))
		_operators.Add(New FilterOperator(FilterType.StringEndsWith, My.Resources.FilterEndsWith, True))
		_operators.Add(New FilterOperator(FilterType.StringWith, My.Resources.FilterContains, True))
		_operators.Add(New FilterOperator(FilterType.StringWithout, My.Resources.FilterContainsNot, True))
		_operators.Add(New FilterOperator(FilterType.WithoutText, My.Resources.FilterIsEmpty, True))
		_operators.Add(New FilterOperator(FilterType.WithText, My.Resources.FilterIsNotEmpty, True))
		_operators.Add(New FilterOperator(FilterType.Like, My.Resources.FilterLike, True))
		_operators.Add(New FilterOperator(FilterType.NotLike, My.Resources.FilterNotLike, True))
		' These two get placeholder titles. Calculation's visible title is replaced through
		' CalculationTitle in GetOperators.
		_operators.Add(New FilterOperator(FilterType.Calculation, "### Calculation ###", False))
		_operators.Add(New FilterOperator(FilterType.MultiSelect, "### Multiselect ###", False))
	End Sub
#End Region

#Region "Methods Get Operators"

	Public Function Item(key As FilterType) As FilterOperator
		' Returns Nothing when no operator has the key.
		Return (From f In _operators Where f.Key = key).ElementAtOrDefault(0)
	End Function

	Public Function GetOperators() As ObservableCollection(Of FilterOperator)
		Return GetOperators("", DataTypeExtended.X, Nothing)
	End Function

	Public Function GetOperators(calculationTitle As String) As ObservableCollection(Of FilterOperator)
		Return GetOperators(calculationTitle, DataTypeExtended.X, Nothing)
	End Function

	Public Function GetOperators(calculationTitle As String, dataType As DataTypeExtended, Optional dataReference As DataReference = Nothing) As ObservableCollection(Of FilterOperator)
		Dim result As New ObservableCollection(Of FilterOperator)
		If calculationTitle Is Nothing Then calculationTitle = ""

		For Each op As FilterOperator In _operators
			Dim show As Boolean

			' And binds tighter than Or, so this reads (not String and not string-only) or String.
			' String columns keep every operator, and other types lose the string-only ones.
			show = dataType <> DataTypeExtended.String And Not op.IsSpezialStringOperator Or dataType = DataTypeExtended.String
			If show Then
				show = op.Key <> FilterType.Calculation Or op.Key = FilterType.Calculation And calculationTitle.Length > 0
			End If
			If show Then
				' MultiSelect is exclusive. For ComboBox, Bool, CheckBox or Date columns, or
				' whenever a data reference is given, only MultiSelect passes; for example, a Date
				' column gets a list holding just MultiSelect. Every other case gets everything
				' except MultiSelect.
				show = ((dataType = DataTypeExtended.ComboBox Or dataType = DataTypeExtended.Bool Or dataType = DataTypeExtended.CheckBox Or dataType = DataTypeExtended.Date Or Not dataReference Is Nothing) _
						And op.Key = FilterType.MultiSelect) Or ((dataType <> DataTypeExtended.ComboBox And dataType <> DataTypeExtended.Bool And dataType <> DataTypeExtended.CheckBox And dataType <> DataTypeExtended.Date And dataReference Is Nothing) And op.Key <> FilterType.MultiSelect)
			End If
			If show Then
				' This sets the title on the shared instance, not on a copy.
				If op.Key = FilterType.Calculation Then op.CalculationTitle = calculationTitle
				result.Add(op)
			End If
		Next

		Return result
	End Function

	''' <summary>
	''' When no symbol matches, op stays Nothing and value is the whole input. For example,
	''' "&lt;&gt;abc" gives WithoutClipper and "abc", while " &gt;5" matches nothing because leading
	''' spaces are not skipped. Extended operators have empty symbols, so the Length checks skip
	''' them.
	''' </summary>
	Public Sub SplitStandardOperatorAndValue(operatorAndValue As String, ByRef op As FilterOperator, ByRef value As String)
		op = Nothing
		value = operatorAndValue
		For Each f In _operators
			If (f.OperatorChar.Length > 0 AndAlso operatorAndValue.StartsWith(f.OperatorChar, StringComparison.OrdinalIgnoreCase)) Then
				op = f
				value = operatorAndValue.Substring(f.OperatorChar.Length)
				Exit For
			ElseIf (f.OperatorChar2.Length > 0 AndAlso operatorAndValue.StartsWith(f.OperatorChar2, StringComparison.OrdinalIgnoreCase)) Then
				op = f
				value = operatorAndValue.Substring(f.OperatorChar2.Length)
				Exit For
			End If
		Next
	End Sub

#End Region

End Class
