' Maps a part type to what the add-part dialog shows for it: either a placeholder control for the
' preview area, or an icon image loaded through ImageCache from the pack URIs below. Both methods
' fall back to a default for any type they do not name.
Imports System.Windows.Controls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Graphics
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

Namespace ControlCenter
Friend Class PartImageSource

    Const BrowserPartIcon = "pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/earth.png"
    Const LinkPartIcon = "pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/link_16.png"
    Const ChartPartIcon = "pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/chart.png"
    Const ListPartIcon = "pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/id_card.png"

    ''' <summary>
    ''' Each call builds a new control, so no single instance is placed in two parents. Browser gets
    ''' a WebBrowserInfoGraphic, Links gets a prompt to add links, and every other type, Chart and
    ''' List included, gets a disabled metadata message.
    ''' </summary>
    Public Function FindImageByPartType(typeOfPart As PartType) As UserControl

        Select Case typeOfPart
            Case PartType.Browser
                Return New WebBrowserInfoGraphic
            Case PartType.Links
                Dim infoBox = New InfoGraphic(My.Resources.Resources.PleaseAddLinks, My.Resources.Resources.Settings, Nothing, Nothing)
                infoBox.IsEnabled = False
                Return infoBox
            Case Else
                Dim infoBox = New InfoGraphic(My.Resources.Resources.InvalidMetadataExceptionBase, My.Resources.Resources.Settings, Nothing, Nothing)
                infoBox.IsEnabled = False
                Return infoBox
        End Select
    End Function

    ''' <summary>
    ''' Any type other than Browser, Chart or Links, List included, gets the list icon.
    ''' </summary>
    Public Function FindIconByPartType(typeOfPart As PartType) As Object
        Dim uriString As String

        Select Case typeOfPart
            Case PartType.Browser
                uriString = BrowserPartIcon
            Case PartType.Chart
                uriString = ChartPartIcon
            Case PartType.Links
                uriString = LinkPartIcon
            Case Else
                uriString = ListPartIcon
        End Select

        Return ImageCache.GetImage(uriString)
    End Function

End Class
End Namespace
