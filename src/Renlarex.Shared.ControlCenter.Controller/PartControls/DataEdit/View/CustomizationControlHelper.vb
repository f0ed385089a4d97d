' Provides an attached IsNew flag that, when set to True on a Grid inside a DevExpress
' CustomizationControl template, takes over that dialog's OK and Cancel buttons. Setting the flag
' hooks the control's Loaded event. On load, the handler sets the floating window's caption,
' relabels both buttons and wires their clicks. A click climbs from the button to the
' DataEditPartViewModel and calls ConfigModeSave or ConfigModeCancel on it.
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xpf.Core
Imports DevExpress.Xpf.Docking
Imports DevExpress.Xpf.Docking.VisualElements
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Imports Renlarex.Shared.Presentation.Core

Namespace PartControls.DataEdit.View

    Public Class CustomizationControlHelper
        ''' <summary>
        ''' The default is False, so the change callback first runs when a template sets the flag to
        ''' True.
        ''' </summary>
        Public Shared ReadOnly IsNewProperty As DependencyProperty = DependencyProperty.RegisterAttached("IsNew", GetType(Boolean), GetType(CustomizationControlHelper), New FrameworkPropertyMetadata(False, AddressOf OnIsNewChanged))

        ''' <summary>
        ''' A private constructor, because the class only offers shared members.
        ''' </summary>
        Private Sub New()

        End Sub

        Public Shared Function GetIsNew(obj As DependencyObject) As Boolean
            Return CBool(obj.GetValue(IsNewProperty))
        End Function


        Public Shared Sub SetIsNew(obj As DependencyObject, value As Boolean)
            obj.SetValue(IsNewProperty, value)
        End Sub

        ''' <summary>
        ''' Assumes the target is a Grid whose TemplatedParent is a CustomizationControl. A Loaded
        ''' handler is added each time the flag becomes True and is never removed.
        ''' </summary>
        Private Shared Sub OnIsNewChanged(obj As DependencyObject, e As DependencyPropertyChangedEventArgs)
            Dim IsNewGrid = TryCast(obj, Grid)

            If GetIsNew(IsNewGrid) Then
                Dim control = TryCast(IsNewGrid.TemplatedParent, CustomizationControl)
                AddHandler control.Loaded, AddressOf OnCustomizationLoaded
            End If
        End Sub

        ''' <summary>
        '''  Customisiert den Konfigurationsdialog von Layoutcontrolpages. Hier werden die Buttons für Ok und Cancel ausgetauscht.
        ''' </summary>
        ''' <param name="sender">Der CustomizationControl</param>
        Private Shared Sub OnCustomizationLoaded(sender As Object, e As RoutedEventArgs)
            Try
                Dim control = TryCast(sender, CustomizationControl)
                Dim vm = DirectCast(control.DataContext, DataEditPartViewModel)

                ' The window must be a WindowContentHolder inside a FloatingWindowContainer;
                ' otherwise the DirectCast throws, and the error is logged and rethrown below. For
                ' example, a view model titled Orders gives the Configuration resource text
                ' followed by " - Orders".
                Dim parentWindow = UIHelper.TryFindParent(Of Window)(control)
                Dim windowContentHolder = DirectCast(parentWindow, WindowContentHolder)
                Dim floatingContainer = DirectCast(windowContentHolder.Container, FloatingWindowContainer)
                floatingContainer.Caption = My.Resources.Configuration & " - " & (vm.Title)

                Dim bp = UIHelper.FindVisualChildByName(Of ButtonsPanel)(control, "PART_ButtonsPanel")


                Dim buttonOk = UIHelper.FindVisualChildByName(Of Button)(bp, "PART_OfficeLine_ButtonOk")
                If buttonOk IsNot Nothing Then
                    buttonOk.Content = My.Resources.Ok
                    ' Removing before adding leaves exactly one Click handler even when Loaded
                    ' fires several times, since removing a handler that is not attached does
                    ' nothing.
                    RemoveHandler buttonOk.Click, AddressOf OnButtonOkClick
                    AddHandler buttonOk.Click, AddressOf OnButtonOkClick
                Else
                    ' A missing template part is treated as an error, so the Cancel button is left
                    ' unwired.
                    Throw New Exception(String.Format(CultureInfo.CurrentCulture, "Im CustomizationControl fehlt das Element mit Namen '{0}'.", "PART_OfficeLine_ButtonOk"))
                End If

                Dim buttonCancel = UIHelper.FindVisualChildByName(Of Button)(bp, "PART_OfficeLine_ButtonCancel")
                If buttonCancel IsNot Nothing Then
                    buttonCancel.Content = My.Resources.Cancel
                    RemoveHandler buttonCancel.Click, AddressOf OnButtonCancelClick
                    AddHandler buttonCancel.Click, AddressOf OnButtonCancelClick
                Else
                    Throw New Exception(String.Format(CultureInfo.CurrentCulture, "Im CustomizationControl fehlt das Element mit Namen '{0}'.", "PART_OfficeLine_ButtonCancel"))
                End If

            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
                ' Rethrows with the original stack after logging, so the load failure still
                ' reaches the caller.
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Walks from the button to its templated ButtonsPanel, then to the CustomizationControl,
        ''' to that control's logical parent DockLayoutManager, and finally to the manager's
        ''' DataContext. Every step is a TryCast, so a break in the chain surfaces as a
        ''' NullReferenceException at the next member access.
        ''' </summary>
        Private Shared Sub GetEnvironmentFromButton(ByVal clickedButton As Button, ByRef panel As ButtonsPanel, ByRef manager As DockLayoutManager, ByRef vm As DataEditPartViewModel)
            panel = TryCast(clickedButton.TemplatedParent, ButtonsPanel)
            Dim control = TryCast(panel.TemplatedParent, CustomizationControl)
            manager = TryCast(control.Parent, DockLayoutManager)
            vm = TryCast(manager.DataContext, DataEditPartViewModel)
        End Sub

        Private Shared Sub OnButtonOkClick(sender As Object, e As RoutedEventArgs)
            Dim clickedButton = DirectCast(sender, Button)
            Dim panel As ButtonsPanel = Nothing
            Dim manager As DockLayoutManager = Nothing
            Dim viewModel As DataEditPartViewModel = Nothing

            GetEnvironmentFromButton(clickedButton, panel, manager, viewModel)

            ' Only the view model is used; panel and manager are filled by the helper but not read
            ' here.
            viewModel.ConfigModeSave()
        End Sub

        Private Shared Sub OnButtonCancelClick(sender As Object, e As RoutedEventArgs)
            Dim clickedButton = DirectCast(sender, Button)
            Dim panel As ButtonsPanel = Nothing
            Dim dummyCancelled As Boolean
            Dim manager As DockLayoutManager = Nothing
            Dim viewModel As DataEditPartViewModel = Nothing

            GetEnvironmentFromButton(clickedButton, panel, manager, viewModel)

            ' The Boolean passed to ConfigModeCancel is not read afterwards.
            viewModel.ConfigModeCancel(dummyCancelled)
        End Sub
    End Class

End Namespace
