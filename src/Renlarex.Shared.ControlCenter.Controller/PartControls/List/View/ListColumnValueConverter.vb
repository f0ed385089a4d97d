' Value converters for list grid bindings: a numeric edit mask, three alignment mappings, the cell
' display value and the total summary value. The mask and cell converters take decimal places from
' the display field's DecimalPlaces. When DecimalPlacesDefinedByField names a field, they read the
' count from that field in the row's DataContainer instead. The cell and total converters first
' translate indexed image and indexed text values into reference text through
' DataTypeIndexedInfos. All other values go to Formatting.Format. The alignment converters return
' DependencyProperty.UnsetValue for input they cannot map, so the target property keeps its
' default.
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Data
Imports DevExpress.Xpf.Grid
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.Utilities

Namespace PartControls.List.View

    ''' <summary>
    ''' Gets the mask for formatting the numeric value 
    ''' </summary>
    Friend Class ListNumericMaskConverter
        Implements IValueConverter, IMultiValueConverter

        ''' <summary>
        ''' Expects values(0) to be the column view model and an optional values(1) to be the row
        ''' DataContainer. values must contain at least one element. A missing column model or
        ''' display field yields an empty string.
        ''' </summary>
        Public Function Convert(values() As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IMultiValueConverter.Convert
            Dim columnModel As ListColumnViewModel = TryCast(values(0), ListColumnViewModel)
            If columnModel IsNot Nothing AndAlso columnModel.DisplayField IsNot Nothing Then
                If Not String.IsNullOrEmpty(columnModel.DisplayField.DecimalPlacesDefinedByField) Then
                    ' The fixed DecimalPlaces stays in force when the row, the field or its value
                    ' is missing, or when the conversion throws. Example: with DecimalPlaces 2, a
                    ' row value of 4 gives a 4-place mask. A row value of "abc", or 40000 (which
                    ' overflows Int16), is caught and 2 is kept.
                    Dim decimalPlaces As Int16 = columnModel.DisplayField.DecimalPlaces
                    If values.Length > 1 Then
                        Dim data As Core.Data.DataContainer
                        data = TryCast(values(1), Core.Data.DataContainer)
                        If data IsNot Nothing AndAlso data.ContainsField(columnModel.DisplayField.DecimalPlacesDefinedByField) AndAlso data(columnModel.DisplayField.DecimalPlacesDefinedByField) IsNot Nothing Then
                            Try
                                decimalPlaces = CType(data(columnModel.DisplayField.DecimalPlacesDefinedByField), Int16)
                            Catch
                            End Try
                        End If
                    End If
                    ' The mask depends on the column's DataTypeSimple, not on the display field's
                    ' extended type, so a non-numeric simple type gives an empty mask even with
                    ' decimal places set.
                    Return GetMask(columnModel.DataTypeSimple, decimalPlaces)
                Else
                    Return GetMask(columnModel.DataTypeSimple, columnModel.DisplayField.DecimalPlaces)
                End If
            End If
            Return String.Empty
        End Function

        ''' <summary>
        ''' Integer returns a fixed integer pattern with no fractional part. Decimal builds its
        ''' pattern through UIHelper.BuildNumericMask from the decimal count. Every other type
        ''' returns an empty string.
        ''' </summary>
        Friend Shared Function GetMask(dataTypeSimple As DataTypeSimple, decimalPlaces As Int16) As String
            Select Case dataTypeSimple
                Case DataTypeSimple.Integer, DataTypeSimple.Integer
                    Return "##############0"
                Case DataTypeSimple.Decimal
                    Return Tools.UIHelper.BuildNumericMask(decimalPlaces, False)
                Case Else
                    Return String.Empty
            End Select
        End Function

        Public Function ConvertBack(value As Object, targetTypes() As Type, parameter As Object, culture As CultureInfo) As Object() Implements IMultiValueConverter.ConvertBack
            Throw New NotImplementedException()
        End Function

        ''' <summary>
        ''' The single-value path wraps the value in a one-element array. No row container reaches
        ''' the multi-value logic, so a field-defined decimal count falls back to the display
        ''' field's DecimalPlaces.
        ''' </summary>
        Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.Convert
            Return Me.Convert(New Object() {value}, targetType, parameter, culture)
        End Function

        Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.ConvertBack
            Throw New NotImplementedException()
        End Function

    End Class


    ''' <summary>
    ''' Converter for <see cref="EditSettingsHorizontalAlignment"/>.
    ''' </summary>
    Friend Class EditSettingsHorizontalAlignmentConverter
        Implements IValueConverter

        ''' <summary>
        ''' Gets the alignment information.
        ''' </summary>
        ''' <param name="value">Alignment from data model.</param>
        ''' <param name="targetType">Always <see cref="EditSettingsHorizontalAlignment"/>.</param>
        ''' <param name="parameter">Always <see langword="Nothing"/>.</param>
        Public Function Convert(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.Convert
            ' Nothing returns UnsetValue. A value that cannot be cast to Alignment lands in the
            ' Catch, and any Alignment other than Left, Right or Center hits Case Else; both also
            ' return UnsetValue.
            If value Is Nothing Then Return DependencyProperty.UnsetValue
            Try
                Select Case CType(value, Alignment)
                    Case Alignment.Left
                        Return DevExpress.Xpf.Editors.Settings.EditSettingsHorizontalAlignment.Left
                    Case Alignment.Right
                        Return DevExpress.Xpf.Editors.Settings.EditSettingsHorizontalAlignment.Right
                    Case Alignment.Center
                        Return DevExpress.Xpf.Editors.Settings.EditSettingsHorizontalAlignment.Center
                    Case Else
                        Return DependencyProperty.UnsetValue
                End Select
            Catch
                Return DependencyProperty.UnsetValue
            End Try
        End Function

        Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.ConvertBack
            Throw New NotImplementedException()
        End Function
    End Class


    ''' <summary>
    ''' Converter for grid cell text alignment.
    ''' </summary>
    Friend Class ListHorizontalAlignmentConverter
        Implements IValueConverter

        ''' <summary>
        ''' Gets <see cref="HorizontalAlignment"/> that fits to our data model.
        ''' </summary>
        ''' <param name="value">Expecting <see cref="Alignment"/> values only.</param>
        ''' <param name="targetType">Always <see cref="HorizontalAlignment"/>.</param>
        ''' <param name="parameter">Always <see langword="Nothing"/>.</param>
        Public Function Convert(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.Convert
            ' Same mapping and fallbacks as EditSettingsHorizontalAlignmentConverter, but the
            ' target is WPF HorizontalAlignment for the cell element.
            If value Is Nothing Then Return DependencyProperty.UnsetValue
            Try
                Select Case CType(value, Alignment)
                    Case Alignment.Left
                        Return HorizontalAlignment.Left
                    Case Alignment.Right
                        Return HorizontalAlignment.Right
                    Case Alignment.Center
                        Return HorizontalAlignment.Center
                    Case Else
                        Return DependencyProperty.UnsetValue
                End Select
            Catch
                Return DependencyProperty.UnsetValue
            End Try
        End Function

        Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.ConvertBack
            Throw New NotImplementedException()
        End Function
    End Class

    ''' <summary>
    ''' Converter for cell content alignment.
    ''' </summary>
    Friend Class ListTextAlignmentConverter
        Implements IValueConverter

        ''' <summary>
        ''' Gets <see cref="TextAlignment"/> that fits to our data model.
        ''' </summary>
        ''' <param name="value">Expecting <see cref="Alignment"/> values only.</param>
        ''' <param name="targetType">Always <see cref="TextAlignment"/>.</param>
        ''' <param name="parameter">Always <see langword="Nothing"/>.</param>
        Public Function Convert(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.Convert
            ' Same mapping and fallbacks again, targeting TextAlignment for text inside the cell.
            If value Is Nothing Then Return DependencyProperty.UnsetValue
            Try
                Select Case CType(value, Alignment)
                    Case Alignment.Left
                        Return TextAlignment.Left
                    Case Alignment.Right
                        Return TextAlignment.Right
                    Case Alignment.Center
                        Return TextAlignment.Center
                    Case Else
                        Return DependencyProperty.UnsetValue
                End Select
            Catch
                Return DependencyProperty.UnsetValue
            End Try
        End Function

        Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.ConvertBack
            Throw New NotImplementedException()
        End Function
    End Class

    ''' <summary>
    ''' Produces a cell's display value from three bindings: the cell data or raw value, the
    ''' ListColumnViewModel, and the row DataContainer.
    ''' </summary>
    Friend Class ListValueConverter
        Implements IMultiValueConverter

        Public Function Convert(ByVal values() As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IMultiValueConverter.Convert

            If values Is Nothing Then Return Nothing
            ' All three bindings must be present even when no decimal field is used; fewer values
            ' return Nothing.
            If values.Length < 3 Then Return Nothing
            Dim intValue As Object
            ' When bound to EditGridCellData, the converter unwraps its Value; otherwise values(0)
            ' is taken as the value itself.
            Dim cell = TryCast(values(0), EditGridCellData)
            If cell IsNot Nothing Then
                intValue = cell.Value
            Else
                intValue = values(0)
            End If
            ' Nothing and UnsetValue pass through untouched and are never sent to formatting.
            If intValue Is Nothing Then Return intValue
            If intValue Is DependencyProperty.UnsetValue Then Return intValue

            Dim columnModel As ListColumnViewModel = TryCast(values(1), ListColumnViewModel)
            If columnModel IsNot Nothing AndAlso columnModel.DisplayField IsNot Nothing Then
                If columnModel.DisplayField.DataType = DataTypeExtended.IndexedImage Or columnModel.DisplayField.DataType = DataTypeExtended.IndexedText Then
                    If (columnModel.DisplayField.DataTypeIndexedInfos IsNot Nothing AndAlso columnModel.DisplayField.DataTypeIndexedInfos.Count > 0) Then

                        ' The value is matched as a string against each entry's Index; for
                        ' example, integer 3 matches Index "3" and returns that entry's
                        ' Reference.Value. No match, or an empty reference, falls through to
                        ' formatting.
                        Dim indexInfo = columnModel.DisplayField.DataTypeIndexedInfos.FirstOrDefault(Function(f) f.Index = CStr(intValue))
                        If indexInfo IsNot Nothing Then
                            If indexInfo.Reference IsNot Nothing AndAlso Not String.IsNullOrEmpty(indexInfo.Reference.Value) Then
                                Return indexInfo.Reference.Value
                            End If
                        End If
                    End If
                End If

                ' If the field-defined decimals cannot be read because the container, the field or
                ' its value is missing, neither branch returns and the raw value is returned
                ' unformatted at the end.
                If Not String.IsNullOrEmpty(columnModel.DisplayField.DecimalPlacesDefinedByField) Then
                    Dim data As Core.Data.DataContainer
                    data = TryCast(values(2), Core.Data.DataContainer)
                    If data IsNot Nothing AndAlso data.ContainsField(columnModel.DisplayField.DecimalPlacesDefinedByField) AndAlso data(columnModel.DisplayField.DecimalPlacesDefinedByField) IsNot Nothing Then
                        Dim decimals As Int16
                        Try
                            decimals = CType(data(columnModel.DisplayField.DecimalPlacesDefinedByField), Int16)
                        Catch
                            ' Unlike ListNumericMaskConverter, a failed conversion here formats
                            ' with 0 decimals rather than the display field's DecimalPlaces.
                            decimals = CType(0, Int16)
                        End Try
                        Return Formatting.Format(intValue, columnModel.DisplayField.DataType, decimals, True)
                    End If
                Else
                    Return Formatting.Format(intValue, columnModel.DisplayField.DataType, columnModel.DisplayField.DecimalPlaces, True)
                End If
            End If

            ' The raw value is also the result when there is no column model or display field.
            Return intValue
        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetTypes() As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object() Implements System.Windows.Data.IMultiValueConverter.ConvertBack
            Throw New NotImplementedException()
        End Function
    End Class

    ''' <summary>
    ''' Formats a grid total from two bindings: the summary value and the GridTotalSummaryData. The
    ''' column model is found through the summary column's DataContext.
    ''' </summary>
    Friend Class ListTotalValueConverter
        Implements IMultiValueConverter

        Public Function Convert(ByVal values() As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IMultiValueConverter.Convert
            If values Is Nothing Then Return Nothing
            ' Each missing piece returns the raw value, except a DataContext that is not a
            ' ListColumnViewModel, which returns Nothing.
            If values.Length < 2 Then Return Nothing
            Dim intValue As Object
            intValue = values(0)
            If intValue Is Nothing Then Return intValue
            If intValue Is DependencyProperty.UnsetValue Then Return intValue
            Dim totalItem As GridTotalSummaryData = TryCast(values(1), GridTotalSummaryData)
            If totalItem Is Nothing Then Return intValue
            If totalItem.Column Is Nothing Then Return intValue
            If totalItem.Column.DataContext Is Nothing Then Return intValue
            If totalItem.Item Is Nothing Then Return intValue
            Dim columnModel As ListColumnViewModel = TryCast(totalItem.Column.DataContext, ListColumnViewModel)
            If columnModel Is Nothing Then Return Nothing
            If columnModel.DisplayField Is Nothing Then Return intValue
            Select Case columnModel.DisplayField.DataType
                ' Unlike the cell converter, an indexed value with no matching entry, or with an
                ' empty reference, yields Nothing rather than the raw value.
                Case DataTypeExtended.IndexedImage, DataTypeExtended.IndexedText
                    If (columnModel.DisplayField.DataTypeIndexedInfos IsNot Nothing AndAlso columnModel.DisplayField.DataTypeIndexedInfos.Count > 0) Then

                        Dim indexInfo = columnModel.DisplayField.DataTypeIndexedInfos.FirstOrDefault(Function(f) f.Index = CStr(intValue))
                        If indexInfo IsNot Nothing Then
                            If indexInfo.Reference IsNot Nothing AndAlso Not String.IsNullOrEmpty(indexInfo.Reference.Value) Then
                                Return indexInfo.Reference.Value
                            End If
                        End If
                    End If
                    Return Nothing
                ' Only Currency_Currency and Number_Float use DecimalPlaces; the other listed
                ' types format with 0 decimals. No row container is bound here, so
                ' DecimalPlacesDefinedByField is ignored, and types not listed return the raw
                ' value.
                Case DataTypeExtended.Boolean_Boolean
                    Return Formatting.Format(intValue, columnModel.DisplayField.DataType, 0, True)
                Case DataTypeExtended.File_Simple, DataTypeExtended.Time_Simple
                    Return Formatting.Format(intValue, columnModel.DisplayField.DataType, 0, True)
                Case DataTypeExtended.Currency_Currency, DataTypeExtended.Number_Float
                    Return Formatting.Format(intValue, columnModel.DisplayField.DataType, columnModel.DisplayField.DecimalPlaces, True)
                Case DataTypeExtended.Percentage_Number, DataTypeExtended.Number_Integer
                    Return Formatting.Format(intValue, columnModel.DisplayField.DataType, 0, True)
                Case DataTypeExtended.String_String, DataTypeExtended.StringList, DataTypeExtended.Binary_Binary, DataTypeExtended.Flag_Binary, DataTypeExtended.Null_Null
                    Return Formatting.Format(intValue, columnModel.DisplayField.DataType, 0, True)
                Case Else
                    Return intValue
            End Select
        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetTypes() As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object() Implements System.Windows.Data.IMultiValueConverter.ConvertBack
            Throw New NotImplementedException()
        End Function
    End Class


End Namespace
