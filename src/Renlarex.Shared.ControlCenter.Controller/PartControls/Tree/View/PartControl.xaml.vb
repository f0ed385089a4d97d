' Supplies the icon for each tree list node by reading a configured field from the node's
' real-time data row. The field value's text goes to the host, which turns it into an image
' resource path, and ImageCache then resolves that path to an image. A node whose row is not a
' real-time Row, or whose field is empty, gets no icon.
Imports System.Windows.Media
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Grid.TreeList
Imports Renlarex.Core.Data
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Grid
Imports Renlarex.Shared.ControlCenter.Export
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Framework.Wpf.Mvvm

Namespace PartControls.Tree.View

    Friend Class TreeListImageSelector
        Inherits TreeListNodeImageSelector

        Private ReadOnly _iconFieldName As String
        Private ReadOnly _host As IHost

        ''' <summary>
        ''' Both arguments are checked here, so Select never has to guard against a missing field
        ''' name or host.
        ''' </summary>
        Public Sub New(iconFieldName As String, host As IHost)
            If String.IsNullOrWhiteSpace(iconFieldName) Then
                Throw New ArgumentNullException("iconFieldName")
            End If
            If host Is Nothing Then
                Throw New ArgumentNullException("host")
            End If
            _iconFieldName = iconFieldName
            _host = host
        End Sub

        Public Overrides Function [Select](rowData As TreeListRowData) As ImageSource
            Dim dataRow = TryCast(DirectCast(rowData, DevExpress.Xpf.Grid.RowData).Row, Renlarex.Shared.RealTimeData.Common.Row)
            If dataRow IsNot Nothing Then
                ' The field is looked up by name on every call, so the icon follows the row's
                ' current value.
                Dim iconFieldValue = dataRow(_iconFieldName)
                If iconFieldValue IsNot Nothing Then
                    Return ImageCache.GetImage(_host.GetImageResourcePath(iconFieldValue.ToString))
                End If
            End If
            Return Nothing
        End Function

    End Class
End Namespace
