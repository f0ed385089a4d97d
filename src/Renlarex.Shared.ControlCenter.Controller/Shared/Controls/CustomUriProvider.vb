' Supplies URIs for HTML export: style sheets get an empty URI, and each image is referenced by
' its own existing URI.
Imports DevExpress.Office.Services
Imports DevExpress.Office.Utils

Namespace [Shared].Controls
Public Class CustomUriProvider
    Implements IUriProvider

    Public Function CreateCssUri(rootUri As String, styleText As String, relativeUri As String) As String Implements IUriProvider.CreateCssUri
        Return String.Empty
    End Function

    Public Function CreateImageUri(rootUri As String, image As OfficeImage, relativeUri As String) As String Implements IUriProvider.CreateImageUri
        Return image.Uri
    End Function
End Class
End Namespace
