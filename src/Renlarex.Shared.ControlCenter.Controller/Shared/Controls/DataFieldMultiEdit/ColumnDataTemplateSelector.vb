' Chooses the DataTemplate for a DevExpress grid column's cells and wires each column's value
' binding, both driven by a ColumnViewModel. ColumnDataTemplateSelector receives the column view
' model and returns one of the templates held in its properties. It checks indexed infos, data
' reference and data class first, and only then the simple data type.
' ColumnDataTemplateBindingHelper supplies the FieldName attached property. When FieldName changes
' on a GridColumn whose DataContext is a ColumnViewModel, it assigns the column a TwoWay binding
' to that field's value object. The helper also holds FieldIsEnabled, which
' DataFieldIsEnabledPropertyBindingHelper reads from the column as a fallback.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports DevExpress.Xpf.Grid
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

Namespace [Shared].Controls.DataFieldMultiEdit
    ''' <summary>
    ''' Every template comes from a property set from outside this class, so a property left unset
    ''' makes its matching case return Nothing.
    ''' </summary>
    Friend Class ColumnDataTemplateSelector
        Inherits System.Windows.Controls.DataTemplateSelector

#Region "Fields"
        ' --------------------------------------------------------------------------------
        ' Champs
        ' --------------------------------------------------------------------------------
        Private _ComboboxTemplate As DataTemplate
        ''' <summary>
        ''' The backing fields are only read and written through their matching properties, and
        ''' nothing in the class assigns them itself.
        ''' </summary>
        Private _TextTemplate As DataTemplate
        Private _RtfTemplate As DataTemplate
        Private _NumericTemplate As DataTemplate
        Private _DateTemplate As DataTemplate
        Private _CheckboxTemplate As DataTemplate
        Private _DataClassTemplate As DataTemplate
        Private _LabelTemplate As DataTemplate
        Private _IndexedImageTemplate As DataTemplate
#End Region

#Region "Proprietes"
        ' --------------------------------------------------------------------------------
        ' Proprietes
        ' --------------------------------------------------------------------------------
        ''' <summary>
        ''' Gets or sets the Template for Combobox.
        ''' </summary>
        Public Property ComboboxTemplate() As DataTemplate
            Get
                Return _ComboboxTemplate
            End Get
            Set(value As DataTemplate)
                _ComboboxTemplate = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the Template for Text.
        ''' </summary>
        Public Property TextTemplate() As DataTemplate
            Get
                Return _TextTemplate
            End Get
            Set(value As DataTemplate)
                _TextTemplate = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the Template for RTF Text.
        ''' </summary>
        Public Property RtfTemplate() As DataTemplate
            Get
                Return _RtfTemplate
            End Get
            Set(value As DataTemplate)
                _RtfTemplate = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the Template for numerics.
        ''' </summary>
        Public Property NumericTemplate() As DataTemplate
            Get
                Return _NumericTemplate
            End Get
            Set(value As DataTemplate)
                _NumericTemplate = value
            End Set
        End Property


        ''' <summary>
        ''' Gets or sets the template for date.
        ''' </summary>
        Public Property DateTemplate() As DataTemplate
            Get
                Return _DateTemplate
            End Get
            Set(value As DataTemplate)
                _DateTemplate = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the template for checkbox.
        ''' </summary>
        Public Property CheckboxTemplate() As DataTemplate
            Get
                Return _CheckboxTemplate
            End Get
            Set(value As DataTemplate)
                _CheckboxTemplate = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the template for a data field referencing another setup table.
        ''' </summary>
        Public Property DataClassTemplate() As DataTemplate
            Get
                Return _DataClassTemplate
            End Get
            Set(value As DataTemplate)
                _DataClassTemplate = value
            End Set
        End Property


        ''' <summary>
        ''' Gets or sets the template for data field containing only a label.
        ''' </summary>
        Public Property LabelTemplate() As DataTemplate
            Get
                Return _LabelTemplate
            End Get
            Set(value As DataTemplate)
                _LabelTemplate = value
            End Set
        End Property


        ''' <summary>
        ''' Gets or sets the template for a picklist field.
        ''' </summary>
        Public Property IndexedImageTemplate() As DataTemplate
            Get
                Return _IndexedImageTemplate
            End Get
            Set(value As DataTemplate)
                _IndexedImageTemplate = value
            End Set
        End Property

#End Region

#Region "Methodes de la classe parent"
        ' --------------------------------------------------------------------------------
        ' Methodes de la classe parent
        ' --------------------------------------------------------------------------------
        ''' <summary>
        ''' Selects the correct template.
        ''' </summary>
        ''' <param name="item">The item.</param>
        ''' <param name="container">The container.</param>
        Public Overrides Function SelectTemplate(item As Object, container As DependencyObject) As DataTemplate
            ' Items that are not a ColumnViewModel go to the base selector, which in WPF returns
            ' Nothing, so no template is chosen for them.
            Dim column As ColumnViewModel = TryCast(item, ColumnViewModel)

            If column Is Nothing Then Return MyBase.SelectTemplate(item, container)

            ' Order matters here. An Indexed column with indexed infos gets the image template.
            ' Any other column with indexed infos or a data reference falls to the combobox, so
            ' swapping these two tests would send Indexed columns to the combobox.
            If column.Metadata.DataType = DataTypeDataRecord.Indexed AndAlso column.DataTypeIndexedInfos IsNot Nothing Then
                Return IndexedImageTemplate
            ElseIf column.DataReference IsNot Nothing OrElse column.DataTypeIndexedInfos IsNot Nothing Then
                Return ComboboxTemplate
            ElseIf column.DataClass IsNot Nothing Then
                Return DataClassTemplate
            End If

            ' Only columns without indexed infos, data reference or data class reach this switch,
            ' and any DataTypeSimple value without a Case ends at TextTemplate below.
            Select Case column.DataTypeSimple
                Case DataTypeSimple.Date
                    Return DateTemplate
                ' Date and DateTime share the same date template.
                Case DataTypeSimple.DateTime
                    Return DateTemplate
                Case DataTypeSimple.Boolean
                    Return CheckboxTemplate
                ' Integer and Decimal share the numeric template; the mask for decimals is handled
                ' separately by NumericMaskBindingHelper.
                Case DataTypeSimple.Integer,
                     DataTypeSimple.Decimal
                    Return NumericTemplate
                Case DataTypeSimple.String
                    ' A String column gets the RTF editor only when IsFormattedText is True;
                    ' otherwise it gets the plain text template.
                    If column.IsFormattedText = True Then
                        Return RtfTemplate
                    Else
                        Return TextTemplate
                    End If
            End Select

            ' Fallback for any simple type that has no Case above.
            Return TextTemplate
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Template attachée aux colonnes.
    ''' </summary>
    Friend Class ColumnDataTemplateBindingHelper

#Region "Fields"

        ' --------------------------------------------------------------------------------
        ' Champs
        ' --------------------------------------------------------------------------------
        Public Shared ReadOnly FieldNameProperty As DependencyProperty = DependencyProperty.RegisterAttached("FieldName", GetType(String), GetType(ColumnDataTemplateBindingHelper), New FrameworkPropertyMetadata(String.Empty, AddressOf OnFieldNameChanged))
        ''' <summary>
        ''' FieldIsEnabled defaults to True. DataFieldIsEnabledPropertyBindingHelper reads it from
        ''' the GridColumn as the fallback for the editor's IsEnabled binding, so a column that
        ''' never sets it falls back to enabled.
        ''' </summary>
        Public Shared ReadOnly FieldIsEnabledProperty As DependencyProperty = DependencyProperty.RegisterAttached("FieldIsEnabled", GetType(Boolean), GetType(ColumnDataTemplateBindingHelper), New FrameworkPropertyMetadata(True, AddressOf OnFieldIsEnabledChanged))

#End Region

#Region "Proprietes"
        ' --------------------------------------------------------------------------------
        ' Proprietes
        ' --------------------------------------------------------------------------------

        Public Shared Function GetFieldName(obj As DependencyObject) As String
            ' FieldName is registered as a String with String.Empty as default, so an unset column
            ' returns an empty name here.
            Return CStr(obj.GetValue(FieldNameProperty))
        End Function

        ''' <summary>
        ''' The parameter is Object, but the property is registered as String, so SetValue refuses a
        ''' value of any other type.
        ''' </summary>
        Public Shared Sub SetFieldName(obj As DependencyObject, value As Object)
            obj.SetValue(FieldNameProperty, value)
        End Sub

        ''' <summary>
        ''' Runs only when FieldName actually changes. The GridColumn's DataContext must already
        ''' hold the ColumnViewModel at that moment, because nothing here runs again when
        ''' DataContext is set later.
        ''' </summary>
        Private Shared Sub OnFieldNameChanged(obj As DependencyObject, e As DependencyPropertyChangedEventArgs)
            Dim gridColumn As DevExpress.Xpf.Grid.GridColumn = TryCast(obj, DevExpress.Xpf.Grid.GridColumn)
            Dim column As ColumnViewModel
            Dim binding As Binding
            Dim fieldName As String

            fieldName = GetFieldName(obj)
            ' Only GridColumn targets are handled; on any other object the name is read but no
            ' binding is built.
            If gridColumn Is Nothing Then Return
            column = TryCast(gridColumn.DataContext, ColumnViewModel)
            If column Is Nothing Then Return

            ' An empty name builds no binding and leaves gridColumn.Binding as it was.
            If String.IsNullOrEmpty(fieldName) Then Return

            binding = New Binding()

            ' Date, DateTime and Decimal columns bind through the field's ValueObject, and every
            ' other type binds through Value. For example, FieldName "Qty" on a Decimal column
            ' gives the path Qty.ValueObject, while "Code" on a String column gives Code.Value.
            If column.DataTypeSimple = DataTypeSimple.Date OrElse column.DataTypeSimple = DataTypeSimple.DateTime OrElse column.DataTypeSimple = DataTypeSimple.Decimal Then
                binding.Path = New PropertyPath(fieldName & ".ValueObject")
            Else
                binding.Path = New PropertyPath(fieldName & ".Value")
            End If
            ' TwoWay, so edits made in the cell are written back to the row's field object.
            binding.Mode = BindingMode.TwoWay
            ' Replaces any binding the column already had.
            gridColumn.Binding = binding

        End Sub

        ''' <summary>
        ''' Returns the Boolean as text through CStr, so True becomes "True"; the IsEnabled helper
        ''' uses this text as a binding fallback.
        ''' </summary>
        Public Shared Function GetFieldIsEnabled(obj As DependencyObject) As String
            Return CStr(obj.GetValue(FieldIsEnabledProperty))
        End Function

        Public Shared Sub SetFieldIsEnabled(obj As DependencyObject, value As Object)
            obj.SetValue(FieldIsEnabledProperty, value)
        End Sub

        Private Shared Sub OnFieldIsEnabledChanged(obj As DependencyObject, e As DependencyPropertyChangedEventArgs)

        End Sub
#End Region

    End Class
End Namespace
