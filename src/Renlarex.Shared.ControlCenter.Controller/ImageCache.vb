Imports System.Collections.Concurrent
Imports System.Windows.Media
Imports System.Windows.Media.Imaging

''' <summary>
''' Images by their URI (pack URIs of the assembly and image paths of the host), loaded once and
''' frozen, so buttons, menus and tree nodes share one instance and the images can be preloaded on
''' a background thread. An image that cannot be loaded gives Nothing and is tried again next time.
''' </summary>
Friend NotInheritable Class ImageCache

    Private Shared ReadOnly _images As New ConcurrentDictionary(Of String, ImageSource)(StringComparer.OrdinalIgnoreCase)

    Private Sub New()
    End Sub

    Public Shared Function GetImage(uri As String) As ImageSource
        If String.IsNullOrEmpty(uri) Then Return Nothing
        Dim image As ImageSource = Nothing
        If _images.TryGetValue(uri, image) Then Return image
        Try
            Dim bitmap As New BitmapImage()
            bitmap.BeginInit()
            bitmap.UriSource = New Uri(uri, UriKind.RelativeOrAbsolute)
            bitmap.CacheOption = BitmapCacheOption.OnLoad
            bitmap.EndInit()
            bitmap.Freeze()
            Return _images.GetOrAdd(uri, bitmap)
        Catch ex As Exception
            TraceLog.Logger.LogError(ex)
            Return Nothing
        End Try
    End Function

End Class
