' Places part controls into the control center's tabbed drag-dock pages. Each part is wrapped in a
' new drag-dock panel whose title, icon and overlay icon stay bound to the part. The target page
' comes from a 1-based page number, or the current page if none is given. The panel is then added
' to that page's host, and the host's page ID is written into the part's layout metadata.
Imports Renlarex.Shared.ControlCenter.Controller
Imports Renlarex.Shared.Wpf.DragDock
Imports System.Windows

''' <summary>
''' Kümmert sich um das Einfügen von Parts an einer gewünschten Stelle im Control Center.
''' </summary>
Friend Class PartsPool
	Public Sub New(presenter As ControlCenterPresenter, tabHost As TabContent)
		If tabHost Is Nothing Then
			Throw New System.ArgumentNullException("dragDock")
		End If

		_presenter = presenter
		_tabHost = tabHost
		_parts = New List(Of IPartControl)
	End Sub

	Private ReadOnly Property Presenter As ControlCenterPresenter
		Get
			Return _presenter
		End Get
	End Property

	Private ReadOnly Property TabHost As TabContent
		Get
			Return _tabHost
		End Get
	End Property

	Public ReadOnly Property Parts As List(Of IPartControl)
		Get
			Return _parts
		End Get
	End Property

	''' <summary>
	''' A page of -1 means no explicit page, so the part goes to the host that is currently shown.
	''' </summary>
	Public Sub AddPart(part As IPartControl, inNewColumn As Boolean)
		AddPart(part, -1, inNewColumn)
	End Sub
	Public Sub AddPart(part As IPartControl, page As Integer, inNewColumn As Boolean)
		Dim title = New Windows.Data.Binding With {.Source = part, .UpdateSourceTrigger = Windows.Data.UpdateSourceTrigger.PropertyChanged, .Path = New PropertyPath(NameOf(IPartControl.Title))}
		Dim icon = New Windows.Data.Binding With {.Source = part, .UpdateSourceTrigger = Windows.Data.UpdateSourceTrigger.PropertyChanged, .Path = New PropertyPath(NameOf(IPartControl.PartIcon))}
		Dim overlay = New Windows.Data.Binding With {.Source = part, .UpdateSourceTrigger = Windows.Data.UpdateSourceTrigger.PropertyChanged, .Path = New PropertyPath(NameOf(IPartControl.PartIconOverlay))}

		Dim panel = New DragDockPanel(Guid.NewGuid())
		With panel
			.Content = part
			.SetBinding(DragDockPanel.TitleProperty, title)
			.SetBinding(DragDockPanel.IconProperty, icon)
			.SetBinding(DragDockPanel.OverlayIconProperty, overlay)
			.SizeSetting = SharedFunctions.GetHeightSettings(part)
		End With

		' Eine Seite explizit wählen.
		If page > 0 AndAlso page <= 5 Then
			' Pages 1 to 5 are also selected in the title bar's tab header before the host is
			' looked up.
			Me.Presenter.TitleBar.GetView.TabHeader.Page = page
		End If

		Dim host = Me.GetHostForAdding(page)

		' Seiteninfo des Parts auf die Zielseite setzen
		part.Metadata.Layout.PageIndex = host.PageID

		If host.IsMaximized AndAlso host.maximizedPanel IsNot Nothing Then
			host.maximizedPanel.Restore()
		End If

		' For a new column the panel is inserted at position 0; otherwise AddPanel lets the host
		' choose where it goes.
		If inNewColumn Then
			host.InsertPanel(panel, 0)
		Else
			host.AddPanel(panel)
		End If

	End Sub

	Public Sub RemovePart(part As IPartControl)
	End Sub

	Private Function GetHostForAdding(page As Integer) As DragDockPanelHost
		' falls nicht anderweitig ermittelt, diese Seite
		Dim dragDockHost As DragDockPanelHost = Me.TabHost.CurrentHost

		' Page numbers are 1-based, so page 3 maps to Hosts(2); -1, 0 or anything above 5 keeps
		' the current host.
		Dim pageIndex = page - 1
		If pageIndex >= 0 AndAlso pageIndex < 5 Then
			dragDockHost = DirectCast(Me.TabHost.Hosts(pageIndex), DragDockPanelHost)
		End If

		Return dragDockHost
	End Function

	Private _presenter As ControlCenterPresenter
	Private _tabHost As TabContent
	Private _parts As List(Of IPartControl)
End Class
