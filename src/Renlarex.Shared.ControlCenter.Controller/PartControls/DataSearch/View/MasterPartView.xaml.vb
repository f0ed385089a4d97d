' Code-behind for a user control that applies the control-center theme to itself before its markup
' is loaded. It exposes its DataContext as a typed DataSearchPartViewModel.
Imports System.Windows.Controls
Imports Renlarex.Shared.ControlCenter.Theme

Namespace PartControls.DataSearch.View
  ''' <summary>
  ''' Interaction logic for MasterPartView.xaml
  ''' </summary>
  Partial Public Class MasterPartView
    Inherits UserControl

    Public Sub New()
      SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
      InitializeComponent()
    End Sub

    Public Property ViewModel() As DataSearchPartViewModel
      Get
        Return DataContext
      End Get
      Set(value As DataSearchPartViewModel)
        DataContext = value
      End Set
    End Property

  End Class
End Namespace
