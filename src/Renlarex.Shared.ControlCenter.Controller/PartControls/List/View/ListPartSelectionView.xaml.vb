' A WPF control that lays out a list part's selection fields and keeps their function buttons in
' step with the view model. Init assigns the view model as DataContext, which hooks its
' DataChanged and DataCreate events. It then builds one DevExpress LayoutGroup per view model
' group, with one LayoutControlItem per permitted field, and focuses the first such field.
' PostInitialize and both events lead to UpdateButtonBar, which shows or collapses each data
' field's function button according to PartHelper's enablement check. PostInitialize throws unless
' Init has set a view model first.
Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xpf.Docking
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Selection.View
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

Namespace PartControls.List.View

    Partial Friend Class ListPartSelectionView
        Inherits UserControl

#Region "Public methods"

        Public Sub New()
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' ViewModel must be set before CreateLayoutGroups, which reads Groups through the
        ''' DataContext; the assignment also triggers the handler that subscribes to the view
        ''' model's events.
        ''' </summary>
        Public Overloads Sub Init(vm As ListPartSelectionViewModel)
            If vm Is Nothing Then
                Throw New ArgumentNullException("vm")
            End If

            ViewModel = vm
            CreateLayoutGroups()
        End Sub

        ''' <summary>
        ''' Does nothing without a view model or while it reports IsLoading; each run recomputes
        ''' button visibility from the current metadata.
        ''' </summary>
        Friend Sub UpdateButtonBar()
            If ViewModel IsNot Nothing Then
                If Not ViewModel.IsLoading Then
                    UpdateFunctions()
                    UpdateFunctionButtonVisibility()
                End If
            End If
        End Sub

        Public Sub PostInitialize()
            If ViewModel Is Nothing Then
                Throw New ArgumentNullException("ViewModel")
            End If
            ArrangeButton()
        End Sub

        Public Sub ArrangeButton(Optional withPrimaryButtonBar As Boolean = True)
            UpdateButtonBar()
        End Sub

#End Region

#Region " Private Methods "

        ''' <summary>
        ''' Backed by DataContext rather than a field, so a DataContext set elsewhere is seen here
        ''' too; the getter's CType throws if DataContext holds another type.
        ''' </summary>
        Public Property ViewModel As ListPartSelectionViewModel
            Get
                Return CType(DataContext, ListPartSelectionViewModel)
            End Get
            Private Set(value As ListPartSelectionViewModel)
                DataContext = value
            End Set
        End Property

        ''' <summary>
        ''' Unhooking the old view model before hooking the new one stops a replaced view model from
        ''' still driving this control and avoids double subscriptions; non-matching DataContext
        ''' types are ignored by TryCast.
        ''' </summary>
        Private Sub ListPartSelectionView_OnDataContextChanged(sender As Object, e As DependencyPropertyChangedEventArgs) Handles Me.DataContextChanged
            If e.OldValue IsNot Nothing Then
                Dim oldViewModel As ListPartSelectionViewModel = TryCast(e.OldValue, ListPartSelectionViewModel)
                If oldViewModel IsNot Nothing Then
                    RemoveHandler oldViewModel.DataChanged, AddressOf OnDataChanged
                    RemoveHandler oldViewModel.DataCreate, AddressOf OnDataCreate
                End If
            End If

            If e.NewValue IsNot Nothing Then
                Dim newViewModel As ListPartSelectionViewModel = TryCast(e.NewValue, ListPartSelectionViewModel)
                If newViewModel IsNot Nothing Then
                    AddHandler newViewModel.DataChanged, AddressOf OnDataChanged
                    AddHandler newViewModel.DataCreate, AddressOf OnDataCreate
                End If
            End If
        End Sub

        Private Sub OnDataCreate(ByVal sender As Object, ByVal e As EventArgs)
            UpdateButtonBar()
        End Sub

        Private Sub OnDataChanged(ByVal sender As Object, ByVal e As EventArgs)
            UpdateButtonBar()
        End Sub

        Private Sub UpdateFunctions()
            If ViewModel.MyMetadata.FunctionSet IsNot Nothing Then
                For Each func In ViewModel.MyMetadata.FunctionSet.Functions.Where(Function(f) f.OrderPosition > 0)
                    Dim shouldEnableMenuItem = ShouldEnableContextMenuItem(func)
                Next
            End If
        End Sub

        Private Sub UpdateFunctionButtonVisibility()
            If ViewModel IsNot Nothing Then
                ' Iterate through all datafields
                For Each kvp In ViewModel.DataFields
                    Dim asv As DataFieldViewModel = kvp.Value
                    If asv IsNot Nothing Then
                        ' VB string comparison treats a Nothing name as equal to String.Empty, so
                        ' fields without a function name, or metadata without a function set, keep
                        ' their current visibility.
                        If asv.FunctionButtonFunctionName = String.Empty OrElse ViewModel.MyMetadata.FunctionSet Is Nothing Then
                            Continue For
                        End If

                        ' Takes the first function whose Name matches; when none matches, the
                        ' button's visibility is left unchanged.
                        Dim func = ViewModel.MyMetadata.FunctionSet.Functions.
                            Where(Function(p) p.Name = asv.FunctionButtonFunctionName).
                            FirstOrDefault()

                        If func IsNot Nothing Then
                            Dim enabled = ShouldEnableContextMenuItem(func)
                            asv.FunctionButtonVisibility = If(enabled, Visibility.Visible, Visibility.Collapsed)
                        End If
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Checks enablement for this view model alone, passed as a one-item list with
        ''' SingleSelection and PartType.List; only the Boolean returned by PartHelper is used.
        ''' </summary>
        Private Function ShouldEnableContextMenuItem(func As [Function]) As Boolean
            Dim result As Boolean = False
            Dim errorString As String = String.Empty
            Dim divVmList = New List(Of ListPartSelectionViewModel)
            divVmList.Add(ViewModel)
            Return PartHelper.ShouldEnableContextMenuItem(ViewModel.MyMetadata.Fields, ViewModel.MyMetadata.FunctionSet.Functions, func, Nothing, divVmList, ContextMenuManager.SelectionUnit.SingleSelection, PartType.List, Nothing, result, errorString, False)
        End Function

        Private Sub CreateLayoutGroups()
            Dim fieldGroupStyle As Style = UIHelper.GetResource(Of Style)(Me, "FieldGroupStyle")
            Dim fieldStyle As Style = UIHelper.GetResource(Of Style)(Me, "StandardFieldStyle")
            Dim focusField As DataFieldViewModel = Nothing

            ' BeginUpdate and EndUpdate sit in Try/Finally so the layout manager leaves update
            ' mode even if building a group throws.
            Try
                DockLayoutManager1.BeginUpdate()
                For Each g In ViewModel.Groups
                    Dim fieldGroupPanel = New LayoutGroup() With {
                        .Style = fieldGroupStyle,
                        .Name = g.Name
                    }

                    For Each field In g.Fields
                        ' Only the first data field decides visibility and naming; AddField keeps
                        ' only fields with at least one data field, so index 0 exists for fields
                        ' added that way. Forbidden fields get no layout item.
                        If Not field.MyDataFields(0).IsForbidden Then
                            ' Groups and fields are walked in order, so focus goes to the first
                            ' non-forbidden field across all groups.
                            If focusField Is Nothing Then
                                focusField = field.MyDataFields(0)
                            End If
                            Dim fieldLci = New LayoutControlItem() With {
                                .Name = field.MyDataFields(0).Name,
                                .DataContext = field,
                                .Style = fieldStyle
                            }
                            fieldLci.CaptionFormat = "{0}"
                            fieldGroupPanel.Items.Add(fieldLci)
                        End If
                    Next

                    ListSelectionPanelRootGroup.Add(fieldGroupPanel)
                Next
            Finally
                DockLayoutManager1.EndUpdate()
            End Try

            ' Focus is set after EndUpdate, once all layout items have been added.
            If focusField IsNot Nothing Then
                focusField.SetFocus()
            End If
        End Sub

#End Region

    End Class
End Namespace
