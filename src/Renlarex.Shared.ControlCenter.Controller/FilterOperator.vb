' Represents one filter operator: a FilterType key, up to two typed symbol spellings, a display
' title, and a flag for operators meant only for string data. Title gives a non-empty
' CalculationTitle priority over the fixed title. OperatorCharOrTitel gives the first symbol when
' there is one and the title otherwise.
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

''' <summary>
''' FilterOperator
''' </summary>
Public Class FilterOperator

#Region "Constructors"
	''' <param name="key"></param>
	''' <param name="title"></param>
	Public Sub New(key As FilterType, operatorChar As String, operatorChar2 As String, title As String, isSpezialStringOperator As Boolean)
		_key = key
		_operatorChar = operatorChar
		_operatorChar2 = operatorChar2
		_title = title
		_isSpezialStringOperator = isSpezialStringOperator
	End Sub

	''' <summary>
	''' Builds an operator that has no symbol. Both spellings are set to empty strings so the Length
	''' checks in OperatorCharOrTitel and in symbol splitting treat it as having no symbol.
	''' </summary>
	Public Sub New(key As FilterType, title As String, isSpezialStringOperator As Boolean)
		_key = key
		_operatorChar = ""
		_operatorChar2 = ""
		_title = title
		_isSpezialStringOperator = isSpezialStringOperator
	End Sub

#End Region

#Region "Properties"

	Private _key As FilterType

	Public ReadOnly Property Key As FilterType
		Get
			Return _key
		End Get
	End Property

	Private _CalculationTitle As String

	Public Property CalculationTitle As String
		Get
			Return _CalculationTitle
		End Get
		Set(value As String)
			_CalculationTitle = value
		End Set
	End Property

	Private _title As String

	Public ReadOnly Property Title As String
		Get
			' A CalculationTitle set later, as GetOperators does for the Calculation operator,
			' replaces the title given to the constructor.
			If Not String.IsNullOrEmpty(CalculationTitle) Then
				Return CalculationTitle
			End If
			Return _title
		End Get
	End Property

	Private _isSpezialStringOperator As Boolean

	Public ReadOnly Property IsSpezialStringOperator As Boolean
		Get
			Return _isSpezialStringOperator
		End Get
	End Property

	Private _operatorChar As String

	Public ReadOnly Property OperatorChar As String
		Get
			Return _operatorChar
		End Get
	End Property

	Private _operatorChar2 As String

	Public ReadOnly Property OperatorChar2 As String
		Get
			Return _operatorChar2
		End Get
	End Property

	Public ReadOnly Property OperatorCharOrTitel As String
		Get
			' Only the first spelling is shown, so the operator built with ">=" and "=>" displays
			' ">=".
			If OperatorChar.Length > 0 Then Return OperatorChar
			Return Title
		End Get
	End Property

#End Region

End Class
