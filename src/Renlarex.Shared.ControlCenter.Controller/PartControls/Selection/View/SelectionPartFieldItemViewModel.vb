' Represents one field of a selection part in its view. At construction it picks an input control
' from the field metadata, creates the data field view models behind it, and adds them to the main
' view model's DataFields. It listens to those data fields: visibility changes collapse or restore
' the item's margins, and every change is forwarded to the SelectionPartViewModel.
' GetMasterDetailParameters later turns the same data fields into named parameters for the next
' part.
Imports System.Windows
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports System.ComponentModel
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Selection
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations


Namespace PartControls.Selection.View

    Partial Friend Class SelectionPartFieldItemViewModel
        Inherits ViewModelBase

#Region " Declarations "

        ' Der SelectionPart der im Dialog anzuzeigen ist.
        Private ReadOnly _mainViewModel As PartViewModelBase
        ''' <summary>
        ''' When this is Nothing, Initialize returns early, and the item has no control and no data
        ''' fields.
        ''' </summary>
        Private ReadOnly _metadata As SelectionPartField

        ' Standard Abstände (von BasicsSettings)
        Private ReadOnly _defaultTitleMargin As Thickness
        ''' <summary>
        ''' These default margins are restored when a hidden data field becomes visible again.
        ''' </summary>
        Private ReadOnly _defaultContentMargin As Thickness
        ''' <summary>
        ''' This margin is used instead of _defaultTitleMargin when the visible field is a data
        ''' class field.
        ''' </summary>
        Private ReadOnly _defaultDataClassTitleMargin As Thickness


        ' Keep DataFields for later use (e.g. disable visibility)
        Private _myDataFields As List(Of DataFieldViewModel)
        ''' <summary>
        ''' Holds whichever control CreateUIField built: a from/to control, a data class control, a
        ''' combo box, a check box, a date picker or a text box.
        ''' </summary>
        Private _dataFieldControl As FrameworkElement


        ' Tab Order
        Private _tabOrder As Integer

        ' Darstellung
        Private _alignmentVertical As VerticalAlignment

        ''' <summary>
        ''' Set to zero while the field is collapsed, so a hidden field takes up no space.
        ''' </summary>
        Private _titleMargin As Thickness
        Private _contentMargin As Thickness


#End Region

#Region " Constructor "

        ''' <summary>
        ''' The list must exist before Initialize runs, because CreateUIField fills it.
        ''' </summary>
        Public Sub New(mainViewModel As PartViewModelBase, metadata As SelectionPartField, tabOrder As Integer)
            _mainViewModel = mainViewModel
            _metadata = metadata
            ' tabOrder is written to the field directly, so no change notification is raised
            ' during construction.
            _tabOrder = tabOrder
            _myDataFields = New List(Of DataFieldViewModel)
            Initialize()
        End Sub

#End Region

#Region " Properties "

        ''' <summary>
        ''' For a from/to field the list holds two entries; otherwise it holds one, or none when the
        ''' data type has no control.
        ''' </summary>
        Public ReadOnly Property MyDataFields As List(Of DataFieldViewModel)
            Get
                Return _myDataFields
            End Get
        End Property

        Public Property DataFieldControl As FrameworkElement
            Get
                Return _dataFieldControl
            End Get
            Set(value As FrameworkElement)
                ' The property setters go through the base SetValue helper, each with its own
                ' property name.
                SetValue(_dataFieldControl, value, "DataFieldControl")
            End Set
        End Property


#End Region

#Region " Private Methods "

        Private Sub Initialize()
            ' Without metadata, no defaults are set and no control is built.
            If _metadata Is Nothing Then
                Exit Sub
            End If

            ' Alignment auf Sinnvollen Default
            Me.AlignmentVertical = VerticalAlignment.Center

            ' DistanceTitle ist bei Selectionparts meistens null, ....
            Me.TitleMargin = _defaultTitleMargin
            ' The defaults are set before CreateUIField runs, so the margins are in place before
            ' any visibility event arrives.
            Me.ContentMargin = _defaultContentMargin


            CreateUIField()

        End Sub

        ''' <summary>
        ''' Builds the field's control and its data fields, which also join the main view model's
        ''' DataFields: a from/to field gets two (named ...Von and ...Bis), every other field one.
        ''' Data types without an input control get none, and the callers then leave the field out.
        ''' </summary>
        Private Sub CreateUIField()
            ' The branches are checked in order: from/to first, then a data class, then a data
            ' reference or indexed string as a combo box. Only after those does the plain data
            ' type decide.
            Dim partControl = _mainViewModel.Presenter
            ' A from/to field becomes one control with two inner view models, and both are tracked
            ' and registered.
            If _metadata.IsFromTo Then
                Dim between As New BetweenControl() With {.ViewModel = New BetweenViewModel(partControl, _metadata, _mainViewModel)}
                _myDataFields.Add(between.ViewModel.ViewModel1)
                _myDataFields.Add(between.ViewModel.ViewModel2)
                DataFieldControl = between
            ElseIf _metadata.DataClass IsNot Nothing Then
                Dim dataClass As New DataClassControl(partControl, _metadata, Nothing, FieldUsage.Selection, _metadata.DefaultValue, _mainViewModel)
                _myDataFields.Add(dataClass.ViewModel)
                DataFieldControl = dataClass
            ElseIf _metadata.DataReference IsNot Nothing OrElse _metadata.DataType = DataTypeDataRecord.IndexedString Then
                Dim combo As New DataFieldCombobox() With {.ViewModel = New DataFieldComboboxViewModel(partControl, _metadata, _metadata.DefaultValue, _mainViewModel)}
                _myDataFields.Add(combo.ViewModel)
                DataFieldControl = combo
            Else
                Select Case _metadata.DataType
                    ' Binary and Unknown are only logged. The list stays empty and
                    ' DataFieldControl stays Nothing.
                    Case DataTypeDataRecord.Binary, DataTypeDataRecord.Unknown
                        TraceLog.Logger.Error("Datentyp " & _metadata.DataType.ToString & " nicht zulässig.")
                    Case DataTypeDataRecord.Boolean
                        Dim checkBox As New DataFieldCheckBox() With {.ViewModel = New DataFieldCheckBoxViewModel(_metadata, _mainViewModel)}
                        _myDataFields.Add(checkBox.ViewModel)
                        DataFieldControl = checkBox
                    ' Date, DateTime and Time all share the date picker control.
                    Case DataTypeDataRecord.Date, DataTypeDataRecord.DateTime, DataTypeDataRecord.Time
                        Dim datePicker As New DataFieldDatePicker() With {.ViewModel = New DataFieldDatePickerViewModel(_metadata, _metadata.DefaultValue, _mainViewModel)}
                        _myDataFields.Add(datePicker.ViewModel)
                        DataFieldControl = datePicker
                    Case Else
                        Dim textBox As New DataFieldTextBox() With {.ViewModel = New DataFieldTextBoxViewModel(_metadata, _metadata.DefaultValue, _mainViewModel)}
                        _myDataFields.Add(textBox.ViewModel)
                        DataFieldControl = textBox
                End Select
            End If

            ' Registering with the main view model is what lets the part reset, validate and
            ' collect these fields. The handler keeps this item's margins and the main view model
            ' up to date.
            For Each dataField In _myDataFields
                AddHandler dataField.PropertyChanged, AddressOf OnDataFieldPropertyChanged
                _mainViewModel.DataFields.Add(dataField)
            Next
        End Sub

#End Region

#Region " Public Methods "
        ''' <summary>
        ''' Method to pass a set of values (key/value) to next calling Part
        ''' </summary>
        ''' <returns>Set of values if available. Nothing if none parameterType is set</returns>
        Public Function GetMasterDetailParameters() As NamedParameters
            ' An empty collection, never Nothing, is returned when there is no metadata.
            Dim masterdetailparams As New NamedParameters

            If _metadata Is Nothing Then
                Return masterdetailparams
            End If

            ' Each data field gives one parameter named after that data field, so a from/to field
            ' yields two parameters. All of them share the field's DataTypeSimple and carry the
            ' value in invariant form.
            For Each dataField As DataFieldViewModel In _myDataFields
                masterdetailparams.Add(New NamedParameter With {.Name = dataField.Name,
                                                    .DataType = _metadata.DataTypeSimple,
                                                    .Value = dataField.ValueInvariant})
            Next

            Return masterdetailparams
        End Function

#End Region

#Region " Presentation Properties "

        Public Property TabOrder As Integer
            Get
                Return _tabOrder
            End Get
            Set(value As Integer)
                SetValue(_tabOrder, value, "TabOrder")
            End Set
        End Property

        Public Property AlignmentVertical As VerticalAlignment
            Get
                Return _alignmentVertical
            End Get
            Set(value As VerticalAlignment)
                SetValue(_alignmentVertical, value, "AlignmentVertical")
            End Set
        End Property

        Public Property TitleMargin As Thickness
            Get
                Return _titleMargin
            End Get
            Set(value As Thickness)
                SetValue(_titleMargin, value, "TitleMargin")
            End Set
        End Property

        Public Property ContentMargin As Thickness
            Get
                Return _contentMargin
            End Get
            Set(value As Thickness)
                SetValue(_contentMargin, value, "ContentMargin")
            End Set
        End Property
#End Region

#Region " DataField "

        ''' <summary>
        ''' OnDataFieldPropertyChanged
        ''' Die maximale Breite wird entsprechend der Spaltenanzahl und der vorgegebenen Weite gesetzt (Falls nötig)
        ''' </summary>
        Private Sub OnDataFieldPropertyChanged(sender As Object, e As PropertyChangedEventArgs)
            ' For a from/to field, both data fields drive the same margins, so the most recent
            ' visibility change wins.
            If e.PropertyName = "Visibility" Then
                If CType(sender, DataFieldViewModel).Visibility = Windows.Visibility.Collapsed Then
                    ' Ist die quelle nicht sichtbar, wird auch eine Titelmargin gesetzt
                    Me.ContentMargin = New Thickness(0)
                    Me.TitleMargin = New Thickness(0)
                Else
                    Me.ContentMargin = Me._defaultContentMargin
                    ' A visible data class field gets its own title margin; every other field gets
                    ' the standard one.
                    If TypeOf sender Is DataClassViewModel Then
                        Me.TitleMargin = Me._defaultDataClassTitleMargin
                    Else
                        Me.TitleMargin = Me._defaultTitleMargin
                    End If
                End If
            End If
            ' Every property change, not just Visibility, is passed on, and only when the main
            ' view model is a SelectionPartViewModel.
            If _mainViewModel IsNot Nothing Then
                Dim viewModel = TryCast(_mainViewModel, SelectionPartViewModel)
                If viewModel IsNot Nothing Then
                    viewModel.OnDataFieldPropertyChanged(sender, e)
                End If
            End If
        End Sub

#End Region

    End Class

End Namespace
