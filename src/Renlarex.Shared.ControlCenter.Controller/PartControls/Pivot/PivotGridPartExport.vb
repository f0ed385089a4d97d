Imports System.Globalization
Imports System.Windows
Imports Renlarex.Shared.ControlCenter.Export
Imports System.Data
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.View
Imports Renlarex.Shared.ControlCenter.Controller.Shared


Namespace PartControls.Pivot
''' <summary>
''' Export for the pivot part. Column definitions, export data and CSV data are all empty.
''' </summary>
Public Class PivotGridPartExport
    Inherits PartExport


#Region "Property NewProperty"

    Private _newPropertyValue As String

    ''' <summary>
    ''' Gets or sets the new property.
    ''' </summary>
    ''' <value>The new property.</value>
    Public Property NewProperty() As String
        Get
            Return _newPropertyValue
        End Get

        Set(value As String)
            _newPropertyValue = value
        End Set
    End Property

#End Region

#Region "Constructors"


    ''' <summary>
    ''' Initializes a new instance of the <see cref="PivotGridPartExport"/> class.
    ''' </summary>
    ''' <param name="presenter">The presenter.</param>
    ''' <param name="partName">Name of the part.</param>
    ''' <param name="partId">The part identifier.</param>
    ''' <param name="exportMode">The export mode.</param>
    ''' <param name="pageNumberFormat">The pagenumber format.</param>
    ''' <param name="title">The title of the current part.</param>
    ''' <param name="imagePath">The image path.</param>
    ''' <param name="part">The part to export.</param>
    ''' <param name="partServiceId"></param>
    Public Sub New(presenter As IPartControl, partName As String, partId As String,
                   exportMode As Short, pageNumberFormat As Short, title As String,
                   imagePath As String, part As UIElement, partServiceId As Guid)
        MyBase.New(presenter, partName, partId, exportMode, pageNumberFormat, title, imagePath, part, partServiceId)
    End Sub

#End Region

#Region "GetExportMetadata"

    ''' <summary>
    ''' Gets the columns definitions for the current part.
    ''' </summary>    
    ''' <returns>The column definitions.</returns>
    Protected Overrides Function GetExportMetadata(forCsv As Boolean) As ColumnDefinitions
        Dim listMetadata = DirectCast(_metadata, ListPart)

        ' Returns no column definitions.
        Return New ColumnDefinitions()
    End Function

    ''' <summary>
    ''' Leaves all ByRef arguments unchanged.
    ''' </summary>
    Protected Overrides Sub PrepareExportData(ByRef resultData As DataTable, ByRef resultTotals As DataTable, ByRef showTotalLine As Boolean)
    End Sub

#End Region

#Region "PrepareCSVData"

    Protected Overrides Function PrepareCsvData() As DataTable
        ' The table has no columns or rows. Its locale follows the current culture.
        Dim source = New DataTable() With {
            .Locale = CultureInfo.CurrentCulture
        }

        Return source
    End Function

#End Region
End Class
End Namespace
