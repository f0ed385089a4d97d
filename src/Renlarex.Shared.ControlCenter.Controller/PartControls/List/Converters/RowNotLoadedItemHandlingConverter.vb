' Converts between list rows that are not loaded yet and the placeholder objects that
' DevExpress.Data uses for them, in both directions, through ListPartHelper. Any other value
' passes through unchanged.
Imports System.Windows.Data
Imports System.Globalization
Imports DevExpress.Data

Namespace PartControls.List.Converters
	Public Class RowNotLoadedItemHandlingConverter
		Inherits System.Windows.Markup.MarkupExtension
		Implements IValueConverter


		Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.Convert
			Dim row = TryCast(value, RealTimeData.Common.Row)

			' Only a Row that ListPartHelper marks as not loaded is unwrapped.
			If row IsNot Nothing AndAlso Extensions.ListPartHelper.IsNotLoadedRow(row) Then
				Return Extensions.ListPartHelper.UnwrapNotLoadedObject(row)
			End If
			Return value

		End Function

		Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.ConvertBack
			' Only a NotLoadedObject is wrapped back into a row.
			Dim notLoaded = TryCast(value, NotLoadedObject)
			If notLoaded IsNot Nothing Then
				Return Extensions.ListPartHelper.GetNotLoadedRowWrapper(notLoaded)
			End If
			Return value
		End Function

		''' <summary>
		''' Returning the instance lets XAML use the converter inline as a markup extension, with no
		''' resource declaration.
		''' </summary>
		Public Overrides Function ProvideValue(ByVal serviceProvider As IServiceProvider) As Object
			Return Me
		End Function

	End Class
End Namespace
