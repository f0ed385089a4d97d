' Code-behind for a configurator view used as lightbox content. It passes itself to the lightbox
' as the element to show, and focuses the title box once loaded. It offers methods that switch the
' selector tab control to a given tab. CanClose always returns True, so this view never refuses
' closing.
Imports System.Windows
Imports System.Windows.Controls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.LightBox

Namespace [Shared].Dialogs.PartConfiguration

  ''' <summary>
  ''' Logique d'interaction pour PartConfiguratorView.xaml
  ''' </summary>
  Friend Partial Class PartConfiguratorView
    Implements ILightboxContent

#Region "Fields"

    Private _viewChartSpecific As ChartGeneralView

#End Region

    Public Sub New()
      InitializeComponent()
      ' The view is built once, after InitializeComponent, and ChartSpecific hands out this same
      ' instance.
      _viewChartSpecific = New ChartGeneralView()
    End Sub

#Region "Event Handlers"

    Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs)
      ' Runs once loaded, so the title box is already in the visual tree and can take focus.
      TextBoxTitle.Focus()
    End Sub

#End Region

#Region "Properties"

    Public ReadOnly Property ChartSpecific() As ChartGeneralView
      Get
        Return _viewChartSpecific
      End Get
    End Property

#End Region

#Region "Methods"

    Public Sub SelectTrafficLightTab()
      Dim currentTabItem As TabItem = CType(SelectorsTab.SelectedItem, TabItem)
      ' Reassigns only when nothing or a different tab is selected. For example, with
      ' TrafficLightTab current, calling this leaves the selection untouched.
      If currentTabItem Is Nothing OrElse currentTabItem.Name <> "TrafficLightTab" Then
        SelectorsTab.SelectedItem = TrafficLightTab
      End If
    End Sub

    Public Sub SelectChartGeneralTab()
      Dim currentTabItem As TabItem = CType(SelectorsTab.SelectedItem, TabItem)
      If currentTabItem Is Nothing OrElse currentTabItem.Name <> "ChartGeneralTab" Then
        SelectorsTab.SelectedItem = ChartGeneralTab
      End If
    End Sub

    Public Sub SelectColumnsTab()
      Dim currentTabItem As TabItem = CType(SelectorsTab.SelectedItem, TabItem)
      If currentTabItem Is Nothing OrElse currentTabItem.Name <> "ColumnsTab" Then
        SelectorsTab.SelectedItem = ColumnsTab
      End If
    End Sub

    Private Sub TextBox_GotFocus(sender As Object, e As RoutedEventArgs)
      Dim textBox = CType(sender, System.Windows.Controls.TextBox)
      ' Selecting all text on focus lets typing replace the old value. The sender must be a
      ' TextBox, or the cast throws.
      textBox.SelectAll()
    End Sub

#End Region

#Region "ILightboxContent Interface"

    ''' <summary>
    ''' Shadows hides the inherited Content property, so the lightbox receives this view itself as
    ''' its element.
    ''' </summary>
    Public Shadows ReadOnly Property Content As UIElement Implements ILightboxContent.Content
      Get
        Return Me
      End Get
    End Property

    Public Event CloseLightboxEvent As ILightboxContent.CloseLightboxEventEventHandler Implements ILightboxContent.CloseLightboxEvent
    Public Event CloseLightboxIfValidEvent As ILightboxContent.CloseLightboxIfValidEventEventHandler Implements ILightboxContent.CloseLightboxIfValidEvent

    Public Function CanClose() As Boolean Implements ILightboxContent.CanClose
      Return True
    End Function

#End Region

  End Class

End Namespace
