' Closes a Popup when any ScrollViewer among its visual ancestors scrolls, or when the mouse wheel
' turns over it while Ctrl is held. Subscriptions exist only while the popup is open. Opened and
' Closed both go through ActivationChanged, which rebuilds the ancestor list, detaches the scroll
' and wheel handlers, and re-attaches them when opening. OnDetaching removes whatever handlers the
' current list and the popup still hold.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports DevExpress.Mvvm.UI.Interactivity
Imports System.Windows.Controls.Primitives

Namespace [Shared].Behaviors
    ''' <summary>
    ''' Behaviour does not work with toolbar item page.
    ''' </summary>
    Friend Class PopupAutomaticCloseBehavior
        Inherits Behavior(Of Popup)

        ''' <summary>
        ''' Holds the ancestor ScrollViewers found by the last InitScrollViewers call; it is Nothing
        ''' until the popup first opens.
        ''' </summary>
        Private _parentScrollViews As List(Of ScrollViewer)

        Private Sub ActivationChanged(ByVal isOpen As Boolean)
            If AssociatedObject Is Nothing Then Return

            InitScrollViewers()

            ' Removing before adding keeps each viewer at a single subscription, even if Opened
            ' fires twice without a Closed in between.
            For Each scroll In _parentScrollViews
                RemoveHandler scroll.ScrollChanged, AddressOf ScrollViewer_ScrollChanged
                If isOpen = True Then
                    AddHandler scroll.ScrollChanged, AddressOf ScrollViewer_ScrollChanged
                End If
            Next

            RemoveHandler AssociatedObject.PreviewMouseWheel, AddressOf PopUp_PreviewMouseWheel
            If isOpen = True Then
                AddHandler AssociatedObject.PreviewMouseWheel, AddressOf PopUp_PreviewMouseWheel
            End If
        End Sub

        Private Sub PopUp_PreviewMouseWheel(sender As Object, e As System.Windows.Input.MouseWheelEventArgs)
            If (Keyboard.IsKeyDown(Key.LeftCtrl) OrElse Keyboard.IsKeyDown(Key.RightCtrl)) = True Then
                AssociatedObject.IsOpen = False
            End If
        End Sub

        ''' <summary>
        ''' ScrollChanged bubbles, so a scroll in any nested ScrollViewer reaches the ancestors'
        ''' handlers. Only events whose Source is one of the collected ancestors close the popup;
        ''' scrolls from other viewers are ignored.
        ''' </summary>
        Private Sub ScrollViewer_ScrollChanged(sender As Object, e As ScrollChangedEventArgs)
            If e.Source Is Nothing Then Return
            If _parentScrollViews Is Nothing Then Return

            Dim scroll = TryCast(e.Source, ScrollViewer)
            If scroll IsNot Nothing Then
                If _parentScrollViews.Contains(scroll) = False Then Return
                AssociatedObject.IsOpen = False
            Else
                Return
            End If
        End Sub

        Private Sub InitScrollViewers()
            _parentScrollViews = New List(Of ScrollViewer)

            ' The walk starts at the popup itself and climbs one parent at a time until GetParent
            ' returns Nothing at the root.
            Dim parent As DependencyObject = AssociatedObject
            While parent IsNot Nothing
                Dim scroll As ScrollViewer = TryCast(parent, ScrollViewer)
                If scroll IsNot Nothing Then
                    _parentScrollViews.Add(scroll)
                End If

                parent = VisualTreeHelper.GetParent(parent)
            End While
        End Sub

        Protected Overrides Sub OnAttached()
            MyBase.OnAttached()

            AddHandler AssociatedObject.Opened, AddressOf PopUp_Opened
            AddHandler AssociatedObject.Closed, AddressOf PopUp_Closed
        End Sub

        Protected Overrides Sub OnDetaching()
            If _parentScrollViews IsNot Nothing Then
                For Each scroll In _parentScrollViews
                    RemoveHandler scroll.ScrollChanged, AddressOf ScrollViewer_ScrollChanged
                Next
            End If
            RemoveHandler AssociatedObject.PreviewMouseWheel, AddressOf PopUp_PreviewMouseWheel
            RemoveHandler AssociatedObject.Opened, AddressOf PopUp_Opened
            RemoveHandler AssociatedObject.Closed, AddressOf PopUp_Closed
            MyBase.OnDetaching()
        End Sub

        Private Sub PopUp_Closed(sender As Object, e As EventArgs)
            ActivationChanged(False)
        End Sub

        Private Sub PopUp_Opened(sender As Object, e As EventArgs)
            ActivationChanged(True)
        End Sub

    End Class
End Namespace
