' Measures a formatted rich edit document by summing, over every formatted page, the content size
' of that page's first page area.
Imports DevExpress.XtraRichEdit.API.Layout

Namespace [Shared].Controls
Public NotInheritable Class PageLayoutHelper
    Private Sub New()

    End Sub

    ''' <summary>
    ''' Returns the total width in X and the total height in Y. Pages of 500 by 700 and 500 by 300
    ''' give (1000, 1000).
    ''' </summary>
    Public Shared Function GetInformationAboutPages(currentDocumentLayout As DocumentLayout) As System.Drawing.Point
        Dim summary As String = ""
        Dim height As Double = 0
        Dim width As Double = 0
        Dim a4Pages As Integer = currentDocumentLayout.GetFormattedPageCount()

        For i As Integer = 0 To a4Pages - 1
            Dim page As LayoutPage = currentDocumentLayout.GetPage(i)
            Dim visitor = New CustomDocumentLayoutVisitor()
            visitor.Visit(page)
            Dim pageAreaProperties As PageAreaProperties = PageLayoutHelper.CaculatePageAreaProperties(page.PageAreas(0))
            height += pageAreaProperties.currentPageBounds.Height
            width += pageAreaProperties.currentPageBounds.Width
        Next

        Dim size As New System.Drawing.Point(CInt(width), CInt(height))
        Return size
    End Function

    ''' <summary>
    ''' Expects at least one column, each with rows. Width is the sum of the column widths, and
    ''' height is the tallest column's span from first row top to last row bottom. Columns 200 and
    ''' 220 wide spanning 600 and 450 give 420 by 600.
    ''' </summary>
    Public Shared Function CaculatePageAreaProperties(pageArea As LayoutPageArea) As PageAreaProperties
        Dim result As New PageAreaProperties()
        result.columnCount = pageArea.Columns.Count

        result.currentPageBounds.Location = pageArea.Columns(0).Bounds.Location

        Dim height As Integer
        For i As Integer = 0 To pageArea.Columns.Count - 1
            height = pageArea.Columns(i).Rows.Last.Bounds.Bottom - pageArea.Columns(i).Rows.First.Bounds.Top
            ' The bounds are a Rectangle structure held in a field, so its members change in
            ' place.
            result.currentPageBounds.Width += pageArea.Columns(i).Bounds.Width
            result.currentPageBounds.Height = Math.Max(result.currentPageBounds.Height, height)
        Next

        Return result
    End Function
End Class
End Namespace
