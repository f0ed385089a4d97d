' Builds the two button lists of the button definition dialog from one or more function sets. The
' constructor keeps its arguments, creates both collections and then runs InitButtons, which
' chooses which sets to read and passes each one to the per-set overload. That overload filters
' the set's functions and sorts them. Unplaced functions (ButtonPosition 0) go to AvailableButtons
' ordered by title, and placed ones go to SelectedButtons ordered by position. Both collections
' are filled only during construction.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Collections.ObjectModel
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Dialogs.PartConfiguration
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.ControlCenter.Controller.Shared.LightBox
Imports Renlarex.Shared.RealTimeData.Common

Namespace [Shared].Dialogs.ButtonDefinitionConfiguration

    Friend Class ButtonDefinitionConfiguratorViewModel
        Inherits ViewModelBase

        #Region "private fields"

        Private _partControl As IPartControl
        Private _functions As FunctionSet
        Private _moreFunctions As List(Of FunctionSet)
        ''' <summary>
        ''' When True, functions marked invisible in the edit dialog are left out of both lists.
        ''' </summary>
        Private _isEditDialog As Boolean

        #End Region

        #Region "public properties"

        Public Sub New(part As Part, partControl As IPartControl, functions As FunctionSet, isEditDialog As Boolean, moreFunctions As List(Of FunctionSet))
            MyBase.New()

            _partControl = partControl
            _functions = functions
            _moreFunctions = moreFunctions
            _isEditDialog = isEditDialog

            ' Both collections must exist before InitButtons runs, because it only adds to them.
            _availableButtons = New ObservableCollection(Of ButtonItem)()
            _selectedButtons = New ObservableCollection(Of ButtonItem)()

            InitButtons()
        End Sub

        Private _availableButtons As ObservableCollection(Of ButtonItem)

        ''' <summary>
        ''' Replacing the collection raises PropertyChanged so bound views pick up the new instance,
        ''' while SelectedButtons has no setter and only its contents change.
        ''' </summary>
        Public Property AvailableButtons As ObservableCollection(Of ButtonItem)
            Get
                Return _availableButtons
            End Get
            Set(value As ObservableCollection(Of ButtonItem))
                _availableButtons = value
                OnPropertyChanged("AvailableButtons")
            End Set
        End Property

        Private _selectedButtons As ObservableCollection(Of ButtonItem)

        Public ReadOnly Property SelectedButtons As ObservableCollection(Of ButtonItem)
            Get
                Return _selectedButtons
            End Get
        End Property

        #End Region

        #Region "private methods"

        Private Sub InitButtons()
            ' A non-empty moreFunctions list takes precedence and _functions is then ignored.
            ' Items from every set in the list accumulate in the same two collections, in list
            ' order.
            If _moreFunctions IsNot Nothing AndAlso _moreFunctions.Count > 0 Then
                For Each functionSet As FunctionSet In _moreFunctions
                    InitButtons(functionSet)
                Next
            Else
                InitButtons(_functions)
            End If
        End Sub

        Private Sub InitButtons(functionSet As FunctionSet)
            ' A missing set adds nothing to either list.
            If functionSet Is Nothing Then
                Return
            End If

            Dim parentKeyValue = functionSet.KeyValue
            ' Keeps only non-primary functions with OrderPosition above zero that have either a
            ' FunctionCall or a non-empty DynamicMenuClassName. The query is deferred and is
            ' enumerated again by each loop below.
            Dim functions = functionSet.Functions.Where(Function(x) Not x.IsPrimaryButton AndAlso x.OrderPosition > 0 AndAlso (x.FunctionCall IsNot Nothing OrElse String.IsNullOrEmpty(x.DynamicMenuClassName) = False))

            If _isEditDialog Then
                functions = functions.Where(Function(x) Not x.IsInvisibleInEditDialog)
            End If

            For Each [function] In functions.Where(Function(x) x.ButtonPosition = 0).OrderBy(Function(x) String.Format("{0} ({1})", x.Title, x.TitleShort))
                ' The short title is shown in parentheses only when it differs. For example, Title
                ' "Start" with TitleShort "St" gives "Start (St)", while equal titles give just
                ' "Start".
                Dim title = If([function].Title = [function].TitleShort, [function].Title, String.Format("{0} ({1})", [function].Title, [function].TitleShort))
                _availableButtons.Add(New ButtonItem([function].KeyValue, [function].Name, title, [function].ButtonPosition, True, parentKeyValue))
            Next

            For Each [function] In functions.Where(Function(x) x.ButtonPosition <> 0).OrderBy(Function(x) x.ButtonPosition)
                ' Placed buttons keep their ButtonPosition order and show only the short title.
                ' Each item also records the KeyValue of the set it came from.
                _selectedButtons.Add(New ButtonItem([function].KeyValue, [function].Name, [function].TitleShort, [function].ButtonPosition, True, parentKeyValue))
            Next
        End Sub

        #End Region

        End Class

End Namespace
