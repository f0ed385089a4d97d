' Picks style settings for the DevExpress lookup editor from a Boolean binding value. True gives
' multi-select settings, while Nothing, a non-Boolean or False gives plain
' LookUpEditStyleSettings. ConvertBack throws, so the converter only suits one-way bindings.
Imports System.Globalization
Imports System.Windows.Data
Imports DevExpress.Xpf.Grid.LookUp

Namespace [Shared].Controls

   Public Class LookupEditStyleSettingsConverter

      Implements IValueConverter

#Region "Public Methods"

      Public Function ConvertBack(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.ConvertBack
         Throw New NotImplementedException()
      End Function

      Public Function Convert(value As Object, targetType As System.Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.Convert
         Dim commonStyleSettings = New LookUpEditStyleSettings
         If value Is Nothing Then Return commonStyleSettings
         If Not TypeOf (value) Is Boolean Then Return commonStyleSettings
         If Not CType(value, Boolean) Then Return commonStyleSettings
         Return New MultiSelectLookUpEditStyleSettings()
      End Function
#End Region

   End Class

End Namespace
