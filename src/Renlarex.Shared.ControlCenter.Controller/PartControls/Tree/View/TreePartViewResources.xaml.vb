' Code-behind for a XAML resource dictionary used by the tree part view, plus two value converters
' for its drag-and-drop feedback. The three editor handlers are referenced only from the
' dictionary's XAML; each walks up from the sending editor to the enclosing TreePartView and
' forwards the event to the matching method there, logging instead of rethrowing any exception.
' DragRowLabelConverter builds the drag label from the view model's metadata title and the number
' of dragged rows. DropInfoTextConverter turns a drop target type and an optional message into the
' hint shown while dropping.
Imports System.Windows
Imports System.Windows.Markup
Imports DevExpress.Xpf.Editors
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Tree.View.Model
Imports System.Windows.Input
Imports System.Globalization
Imports System.Windows.Data
Imports DevExpress.Xpf.Grid
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Core.Logging

Namespace PartControls.Tree.View
Partial Friend Class TreePartViewResources
        Inherits ResourceDictionary

#Region "Public Methods"

        ''' <summary>
        ''' InitializeComponent loads the dictionary's XAML, which attaches the private handlers
        ''' below to the templated editors.
        ''' </summary>
        Public Sub New()
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' A resource dictionary has no place in the visual tree, so the handler has to find the
        ''' owning view from the editor instance that raised the event. A sender that isn't a
        ''' FrameworkElement, or that has no TreePartView above it, is ignored silently.
        ''' </summary>
        Private Sub OnPopupEditClosed(sender As Object, e As ClosePopupEventArgs)

            Try

                Dim element = TryCast(sender, FrameworkElement)

                If element Is Nothing Then
                    Exit Sub
                End If

                ' The view is resolved on every event rather than cached, because one dictionary
                ' can serve several TreePartView instances.
                Dim view = PartHelperPublic.FindParent(Of TreePartView)(element)

                If view Is Nothing Then
                    Exit Sub
                End If

                view.OnEditorPopupClosed(sender, e)

            Catch ex As Exception

                ' Logging and swallowing keeps a failure in the view's handler from escaping into
                ' the editor's popup-closing logic.
                TraceLog.Logger.LogError(ex)

            End Try


        End Sub

        ''' <summary>
        ''' Same lookup-and-forward pattern as the popup handler, used for check editors whose
        ''' checked state changes.
        ''' </summary>
        Private Sub OnCheckEditCheckedChanged(sender As Object, e As RoutedEventArgs)

            Try

                Dim element = TryCast(sender, FrameworkElement)

                If element Is Nothing Then
                    Exit Sub
                End If

                Dim view = PartHelperPublic.FindParent(Of TreePartView)(element)

                If view Is Nothing Then
                    Exit Sub
                End If

                view.OnEditorCheckedChanged(sender, e)

            Catch ex As Exception

                TraceLog.Logger.LogError(ex)

            End Try


        End Sub

        ''' <summary>
        ''' As a WPF preview event, this tunnels and reaches the view before the check editor
        ''' handles the mouse-up itself, so the view can act on the click first.
        ''' </summary>
        Private Sub OnCheckEditPreviewMouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)

            Try

                Dim element = TryCast(sender, FrameworkElement)

                If element Is Nothing Then
                    Exit Sub
                End If

                Dim view = PartHelperPublic.FindParent(Of TreePartView)(element)

                If view Is Nothing Then
                    Exit Sub
                End If

                view.OnCheckEditPreviewMouseLeftButtonUp(sender, e)

            Catch ex As Exception

                TraceLog.Logger.LogError(ex)

            End Try

        End Sub

#End Region

    End Class

    ''' <summary>
    ''' Deriving from MarkupExtension with ProvideValue returning Me lets XAML use the converter
    ''' inline, without declaring it as a resource first.
    ''' </summary>
    Public Class DragRowLabelConverter
        Inherits MarkupExtension
        Implements IValueConverter

#Region "Public Methods"

        ''' <summary>
        ''' Every missing link in the chain from drag info to view model metadata yields an empty
        ''' label instead of an exception. Example: dragging 3 rows in a view whose metadata title
        ''' is "Orders" formats Caption_MoveNodes with {0} = "Orders" and {1} = 3.
        ''' </summary>
        Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.Convert
            Dim rowCount As Integer

            Dim info As DragDropViewInfo = TryCast(value, DragDropViewInfo)
            If info Is Nothing Then
                Return String.Empty

            End If

            If info.DraggingRows Is Nothing Then
                Return String.Empty
            End If

            rowCount = info.DraggingRows.Count

            If info.View Is Nothing Then
                Return String.Empty

            End If

            ' The label can only be built when the dragged-from view's DataContext is a
            ' TreePartViewModel; any other DataContext gives an empty string.
            Dim viewModel As TreePartViewModel = TryCast(info.View.DataContext, TreePartViewModel)

            If viewModel Is Nothing Then
                Return String.Empty

            End If


            If viewModel.Metadata Is Nothing Then
                Return String.Empty

            End If

            Return String.Format(My.Resources.Resources.Caption_MoveNodes, viewModel.Metadata.Title, rowCount)


        End Function

        ''' <summary>
        ''' Only the one-way direction is meaningful; the value is handed back unchanged.
        ''' </summary>
        Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.ConvertBack
            Return value

        End Function

        ''' <summary>
        ''' Each XAML use of the extension gets this same instance it was created as.
        ''' </summary>
        Public Overrides Function ProvideValue(serviceProvider As IServiceProvider) As Object
            Return Me

        End Function

#End Region

    End Class

    ''' <summary>
    ''' Expects a MultiBinding with exactly two values: index 0 is a drop target type convertible to
    ''' Integer, index 1 is an optional extra message.
    ''' </summary>
    Friend Class DropInfoTextConverter
        Implements IMultiValueConverter

#Region "Public Methods"

        Public Function Convert(values() As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IMultiValueConverter.Convert

            If values Is Nothing Then
                Return String.Empty

            End If

            If values.Length <> 2 Then
                Return String.Empty

            End If

            ' UnsetValue shows up while either binding hasn't resolved yet; the hint stays empty
            ' until both have.
            If Object.Equals(values(0), DependencyProperty.UnsetValue) Then
                Return String.Empty

            End If

            If Object.Equals(values(1), DependencyProperty.UnsetValue) Then
                Return String.Empty

            End If

            Try
                ' CInt throws when the value can't be converted; the catch below then shows the
                ' exception text as the hint.
                Dim targetType1 As DropTargetType = CType(CInt(values(0)), DropTargetType)

                ' Every target type other than 4 counts as unsupported. Example: values {1,
                ' "Locked"} give Not_Supported, a line break and "Locked"; values {1, ""} give
                ' Not_Supported alone.
                If targetType1 <> CType(4, DropTargetType) Then
                    Dim infoText As String

                    infoText = My.Resources.Resources.Not_Supported

                    If Not String.IsNullOrEmpty(CStr(values(1))) Then
                        infoText = infoText & vbCrLf & CStr(values(1))

                    End If

                    Return infoText

                End If


                ' For target type 4 the second value is ignored and only the drop caption is
                ' shown.
                Return My.Resources.Resources.Caption_DropNodes


            Catch ex As Exception
                ' The error text becomes the displayed hint, so a bad binding value is visible in
                ' the UI rather than thrown.
                Return ex.Message

            End Try

        End Function

        ''' <summary>
        ''' Returns a one-element array holding the value, whatever the number of target types.
        ''' </summary>
        Public Function ConvertBack(value As Object, targetTypes() As Type, parameter As Object, culture As CultureInfo) As Object() Implements IMultiValueConverter.ConvertBack

            Dim retVal(0) As Object

            retVal(0) = value

            Return retVal

        End Function

#End Region

    End Class

End Namespace
