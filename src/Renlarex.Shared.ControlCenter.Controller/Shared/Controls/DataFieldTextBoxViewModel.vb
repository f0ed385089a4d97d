' View model for a text data field that works out its display settings from the metadata field.
' NumberOfLines decides memo mode, text wrapping, grid height and vertical alignment. The data
' type decides whether a numeric mask and a Decimal edit value are used. The DoHighlighting
' setting, read once at construction, makes the font bold. When text is inserted, the InsertText
' event lets subscribers take over first, and otherwise the text is appended to Value.
Imports DevExpress.Xpf.Editors
Imports System.Windows
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

Namespace [Shared].Controls

    Friend Class DataFieldTextBoxViewModel
        Inherits DataFieldFromToViewModel

#Region "Member"
        'für den Textalign
        Private _textVerticalAlignment As System.Windows.VerticalAlignment = VerticalAlignment.Center
        Private _textAlignment As HorizontalAlignment = HorizontalAlignment.Left
        ''' <summary>
        ''' This is copied from the metadata only once, in _New, so later changes to the metadata do
        ''' not change FontWeight.
        ''' </summary>
        Private _doHighlighting As Boolean = False

        ''' <summary>
        ''' The ByRef handled argument lets a subscriber claim the insertion and so stop the default
        ''' append.
        ''' </summary>
        Public Delegate Sub InsertTextEventHandler(text As String, ByRef handled As Boolean)

        'Das Ereignis, das jeder Abonnent aboniert.
        Public Event InsertText As InsertTextEventHandler


#End Region


#Region "Contructors"

        ''' <summary>
        ''' Initializes a new instance of the DataFieldTextBoxViewModel class.
        ''' </summary>
        Public Sub New(metadataField As DataPartField, parentViewModel As PartControls.PartViewModelBase)
            MyBase.New(metadataField)
            _New(metadataField, parentViewModel)
        End Sub

        ''' <summary>
        ''' Initializes a new instance of the DataFieldTextBoxViewModel class.
        ''' </summary>
        Public Sub New(metadataField As DataPartField, defaultValue As String, parentViewModel As PartControls.PartViewModelBase)
            MyBase.New(metadataField, defaultValue)
            _New(metadataField, parentViewModel)
        End Sub

        ''' <summary>
        ''' Both constructors call this after the base constructor, so the metadata field and the
        ''' parent view model are set before any property is read.
        ''' </summary>
        Private Sub _New(metadataField As DataPartField, parentViewModel As PartControls.PartViewModelBase)
            _metadataField = metadataField
            Me.ParentViewModel = parentViewModel
            _doHighlighting = _metadataField.DoHighlighting
        End Sub

#End Region

#Region "Properties"


        ''' <summary>
        ''' A field counts as a memo only with two or more lines. A value of 0 or 1 gives a
        ''' single-line field.
        ''' </summary>
        Public ReadOnly Property IsMemoField As Boolean
            Get
                If _metadataField.NumberOfLines > 1 Then
                    Return True
                End If
                Return False
            End Get
        End Property


        Public ReadOnly Property TextWrapping As System.Windows.TextWrapping
            Get
                Dim t = _metadataField.Name
                If _metadataField.NumberOfLines > 1 Then
                    Return System.Windows.TextWrapping.Wrap
                End If
                Return System.Windows.TextWrapping.NoWrap
            End Get
        End Property

        Public ReadOnly Property IsMultiDataEditPartField() As Boolean
            Get
                Return TypeOf (_metadataField) Is MultiDataEditPartField
            End Get
        End Property

        ''' <summary>
        ''' Only Currency, Number and Float get the numeric mask. Every other data type gets no
        ''' mask.
        ''' </summary>
        Public ReadOnly Property MaskType As MaskType
            Get
                If _metadataField.DataType = DataTypeDataRecord.Currency Then
                    Return MaskType.Numeric
                ElseIf _metadataField.DataType = DataTypeDataRecord.Number Then
                    Return MaskType.Numeric
                ElseIf _metadataField.DataType = DataTypeDataRecord.Float Then
                    Return MaskType.Numeric
                Else
                    Return MaskType.None
                End If
            End Get
        End Property
        Public ReadOnly Property Mask() As String
            Get
                If MaskType <> DevExpress.Xpf.Editors.MaskType.Numeric Then
                    Return ""
                End If
                ' The mask is built from DecimalPlaces and IsReadOnly, so changing either one can
                ' change the numeric format.
                Return Tools.UIHelper.BuildNumericMask(DecimalPlaces, IsReadOnly)
            End Get
        End Property
        Public ReadOnly Property EditValueType As Type
            Get
                If MaskType <> MaskType.Numeric Then
                    ' Returning Nothing for non-numeric fields leaves the editor on its default
                    ' value type.
                    Return Nothing
                End If
                Return GetType(Decimal)
            End Get
        End Property

        Public ReadOnly Property GridDefaultHeight As Double
            Get
                ' This getter writes back to the metadata. A NumberOfLines below 1 is stored as 1,
                ' so 0 gives 30 and 3 gives 90 (30 per line).
                If _metadataField.NumberOfLines < 1 Then
                    _metadataField.NumberOfLines = 1
                End If
                Return _metadataField.NumberOfLines * 30
            End Get
        End Property


        Public ReadOnly Property TextVerticalAlignment As System.Windows.VerticalAlignment
            Get
                If _metadataField.NumberOfLines > 1 Then
                    ' Once this is set to Top, the field stays Top, even if NumberOfLines later
                    ' drops to 1.
                    _textVerticalAlignment = VerticalAlignment.Top
                End If

                Return _textVerticalAlignment

            End Get

        End Property

        Public Property TextAlignment As System.Windows.HorizontalAlignment
            Get
                Return _textAlignment
            End Get
            Set(value As System.Windows.HorizontalAlignment)
                _textAlignment = value
            End Set
        End Property

#End Region

#Region "highlighting"
        Public ReadOnly Property FontWeight() As System.Windows.FontWeight
            Get
                If _doHighlighting Then
                    Return System.Windows.FontWeights.Bold
                Else
                    Return System.Windows.FontWeights.Normal
                End If
            End Get
        End Property
#End Region

#Region "Operations"
        Protected Overrides Sub DataFieldInsertText()
            Dim handled As Boolean = False
            ' Subscribers are notified before the empty check, so the event fires even when
            ' ValueExtension is empty.
            RaiseEvent InsertText(ValueExtension, handled)
            If String.IsNullOrEmpty(ValueExtension) Then
                Return
            End If
            ' If nothing handled the insertion, the extension is appended. Value "abc" with
            ' extension "def" gives "abcdef", and an empty Value becomes just "def".
            If Not handled Then
                If String.IsNullOrEmpty(Value) Then
                    Value = ValueExtension
                Else
                    Value = Value & ValueExtension
                End If

            End If

        End Sub
#End Region

    End Class
End Namespace
