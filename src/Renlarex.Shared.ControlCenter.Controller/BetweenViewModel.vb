' Builds a from/to range field for a selection mask. Based on the field metadata, it creates two
' matching input controls: combo boxes, text boxes, data class controls or date pickers. It
' exposes those controls as Field1/Field2 and their view models as ViewModel1/ViewModel2 for the
' view to bind. The constructor stores the part control and parent view model first, because
' Initialize passes both into every child view model. Once the controls exist, the halves get
' "Von"/"Bis" name suffixes and each learns the other's name. IsEnabled and Visibility are
' computed from both halves, and their change notifications are relayed so bindings on the range
' refresh.
Imports Visibility = System.Windows.Visibility
Imports System.ComponentModel
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports System.Windows.Input
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports System.Windows

''' <summary>
''' Enthält alle Daten, um die Zeitraumfelder durch die
''' View binden zu können
''' </summary>
Friend Class BetweenViewModel
    Inherits DataFieldViewModel

    ''' <summary>
    ''' Assigned once in the constructor and handed to every combo box and data class control; stays
    ''' Nothing if the constructor returns early because metadata is missing.
    ''' </summary>
    Private ReadOnly _partControl As IPartControl

#Region "Public Properties"

    ''' <summary>
    ''' Typed view of the metadata kept by the base class; CType throws InvalidCastException if that
    ''' field holds a different type.
    ''' </summary>
    Public ReadOnly Property Metadata() As SelectionPartField
        Get
            Return CType(_metadataField, SelectionPartField)
        End Get
    End Property

    ''' <summary>
    '''  ICommand Eigenschaft um das Lost Focus Kommando zu Binden.
    '''  <value>
    '''  Lost Focus Kommando
    '''  </value>
    ''' </summary>
    Public Property LostFocusCommand As ICommand

    ''' <summary>
    '''  ICommand Eigenschaft um das Gotten Focus Kommando zu Binden
    '''  <value>
    '''  GetFocus CBefehl 
    '''  </value>
    ''' </summary>
    Public Property GotFocusCommand As ICommand


    ''' <summary>
    ''' Erstes Eingabefeld des Zeitraums
    ''' </summary>
    Private _viewModel1 As DataFieldFromToViewModel
    ''' <summary>
    ''' View model of the "from" half, assigned in Initialize by whichever branch builds the
    ''' controls; its Name later gets the suffix "Von".
    ''' </summary>
    Public Property ViewModel1 As DataFieldFromToViewModel
        Get
            Return _viewModel1
        End Get
        Set(ByVal value As DataFieldFromToViewModel)
            SetValue(_viewModel1, value)
        End Set
    End Property

    ''' <summary>
    ''' Zweites Eingabefeld des Zeitraums
    ''' </summary>
    Private _viewModel2 As DataFieldFromToViewModel
    ''' <summary>
    ''' View model of the "to" half; its Name later gets the suffix "Bis".
    ''' </summary>
    Public Property ViewModel2 As DataFieldFromToViewModel
        Get
            Return _viewModel2
        End Get
        Set(ByVal value As DataFieldFromToViewModel)
            SetValue(_viewModel2, value)
        End Set
    End Property

    ''' <summary>
    ''' Erstes UI element das die Eingabe erlaubt
    ''' </summary>
    Private _field1 As UIElement
    ''' <summary>
    ''' The control for the "from" half; its concrete type depends on the branch taken in
    ''' Initialize.
    ''' </summary>
    Public Property Field1 As UIElement
        Get
            Return _field1
        End Get
        Set(ByVal value As UIElement)
            SetValue(_field1, value)
        End Set
    End Property

    ''' <summary>
    ''' Zweites UI element das die Eingabe erlaubt
    ''' </summary>
    Private _field2 As UIElement
    Public Property Field2 As UIElement
        Get
            Return _field2
        End Get
        Set(ByVal value As UIElement)
            SetValue(_field2, value)
        End Set
    End Property

    ''' <summary>
    ''' Überprüft ob die eingegebenen Werte valid sind
    ''' </summary>
    Private _isValid As Boolean
    ''' <summary>
    ''' Starts as True from the constructor; unlike the other properties, the setter writes the
    ''' field directly instead of going through SetValue.
    ''' </summary>
    Public Property IsValid As Boolean
        Get
            Return _isValid
        End Get
        Set(ByVal value As Boolean)
            _isValid = value
        End Set
    End Property


    ''' <summary>
    ''' True when at least one half is enabled, e.g. ViewModel1 disabled and ViewModel2 enabled
    ''' gives True; Or reads both halves, and the setter discards its value.
    ''' </summary>
    Public Overrides Property IsEnabled() As Boolean
        Get
            Return ViewModel1.IsEnabled Or ViewModel2.IsEnabled
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Visible as soon as either half is Visible; every other mix maps to Collapsed, e.g. Hidden
    ''' plus Collapsed gives Collapsed, never Hidden. The setter discards its value.
    ''' </summary>
    Public Overrides Property Visibility() As Visibility
        Get
            If ViewModel1.Visibility = Visibility.Visible Or ViewModel2.Visibility = Visibility.Visible Then
                Return Visibility.Visible
            Else
                Return Visibility.Collapsed
            End If
        End Get
        Set(ByVal value As Visibility)
        End Set
    End Property

    ''' <summary>
    ''' Subscribed to both halves at the end of Initialize; re-raises only IsEnabled and Visibility
    ''' under the same name, so bindings re-read the combined getters above, while other changes of
    ''' the halves are not forwarded.
    ''' </summary>
    Private Sub Field1or2_PropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
        If ((e.PropertyName = "IsEnabled") Or (e.PropertyName = "Visibility")) Then
            Me.OnPropertyChanged(e.PropertyName)
        End If
    End Sub


    Private _textBoxVisible As Visibility

    Public Property TextBoxVisible As Visibility
        Get
            Return _textBoxVisible
        End Get
        Set(ByVal value As Visibility)
            SetValue(_textBoxVisible, value)
        End Set
    End Property

    ''' <summary>
    ''' Called from the constructor before Initialize, so the command exists before any control is
    ''' built.
    ''' </summary>
    Private Sub InitCommands()
        Me.LostFocusCommand = New DelegateCommand(AddressOf OnLostFocusCommand)
    End Sub

    Private Sub OnLostFocusCommand(parameters As Object)
    End Sub

#End Region


    ''' <summary>
    ''' The caller supplies the part control and parent view model that the child controls of both
    ''' halves are created with.
    ''' </summary>
    Public Sub New(ByVal partControl As IPartControl, ByVal metadata As SelectionPartField, ByVal parentViewModel As PartControls.PartViewModelBase)
        MyBase.New(metadata)

        ' Without metadata nothing else runs: _partControl stays Nothing, IsValid stays False, and
        ' no commands or child controls are created.
        If metadata Is Nothing Then Return
        _partControl = partControl
        ' verwendete Felder initialisieren...

        ' hier die Isvalid eigenschaft auf true stellen
        Me._isValid = True

        ' Has to be set before Initialize, which passes ParentViewModel into each child view
        ' model.
        Me.ParentViewModel = parentViewModel

        ' Zuweisung des Commands zu dieser klasse
        Me.InitCommands()
        Me.Initialize()
    End Sub

    Private Sub Initialize()
        ' A data reference takes precedence over the data type: any field that has one gets two
        ' combo boxes whatever its DataType is.
        If Metadata.DataReference IsNot Nothing Then
            DataFieldCombo = New DataFieldCombobox()
            ' The first combo box starts from DefaultValue and the second from DefaultValueTo, the
            ' same split every branch uses.
            DataFieldCombo.ViewModel = New DataFieldComboboxViewModel(Me._partControl, Metadata, Metadata.DefaultValue, ParentViewModel)
            ViewModel1 = DataFieldCombo.ViewModel
            Field1 = DataFieldCombo

            DataFieldCombo2 = New DataFieldCombobox()
            DataFieldCombo2.ViewModel = New DataFieldComboboxViewModel(Me._partControl, Metadata, Metadata.DefaultValueTo, ParentViewModel)
            ViewModel2 = DataFieldCombo2.ViewModel
            Field2 = DataFieldCombo2
            ' Each handler is attached through the control's DataContext cast to the combo box
            ' view model; an object of another type there makes CType throw.
            AddHandler CType(DataFieldCombo.DataContext, DataFieldComboboxViewModel).DataFieldValueChanged,
                AddressOf OnCombo1ValueChanged

            AddHandler CType(DataFieldCombo2.DataContext, DataFieldComboboxViewModel).DataFieldValueChanged,
                AddressOf OnCombo2ValueChanged

        Else
            ' Without a data reference, DataType alone selects which pair of controls is built.
            Select Case Metadata.DataType
                Case DataTypeDataRecord.Binary, DataTypeDataRecord.Binary2, _
                     DataTypeDataRecord.BinaryBuffer, DataTypeDataRecord.Unknown
                    ' These types only log an error; ViewModel1 and ViewModel2 remain Nothing, so
                    ' the naming step below returns early.
                    TraceLog.Logger.Error("Datentyp " & Metadata.DataType.ToString & " nicht zulässig.")
                Case DataTypeDataRecord.String, _
                    DataTypeDataRecord.Real, _
                    DataTypeDataRecord.Integer32, _
                     DataTypeDataRecord.Byte, _
                     DataTypeDataRecord.Integer64, _
                     DataTypeDataRecord.Currency, _
                     DataTypeDataRecord.Boolean
                    ' Plain value types, including Boolean, get two text boxes.
                    DataFieldText = New DataFieldTextBox()
                    DataFieldText2 = New DataFieldTextBox()
                    DataFieldText.ViewModel = New DataFieldTextBoxViewModel(Me.Metadata, Metadata.DefaultValue, ParentViewModel)
                    DataFieldText2.ViewModel = New DataFieldTextBoxViewModel(Me.Metadata, Metadata.DefaultValueTo, ParentViewModel)
                    ViewModel1 = DataFieldText.ViewModel
                    Field1 = DataFieldText
                    ViewModel2 = DataFieldText2.ViewModel
                    Field2 = DataFieldText2

                    AddHandler CType(DataFieldText.DataContext, DataFieldTextBoxViewModel).DataFieldValueChanged,
                        AddressOf OnText1ValueChanged

                    AddHandler CType(DataFieldText2.DataContext, DataFieldTextBoxViewModel).DataFieldValueChanged,
                        AddressOf OnText2ValueChanged

                Case DataTypeDataRecord.DateTime, _
                     DataTypeDataRecord.TimeSpan, _
                     DataTypeDataRecord.DayTime, _
                     DataTypeDataRecord.WeekTime
                    ' VB passes the two properties ByRef by copying them in and writing them back
                    ' after the call, so DataClassControl and ViewModel1 hold the new control and
                    ' its view model afterwards; Field1 must therefore be assigned after this
                    ' call.
                    InitializeDataClass(Me.DataClassControl, ViewModel1, Metadata.DefaultValue, Me.ParentViewModel)
                    Field1 = Me.DataClassControl
                    ' The second control starts from DefaultValueTo; both halves end up with
                    ' OnDataClass1ValueChanged as handler.
                    InitializeDataClass(Me.DataClassControl2, ViewModel2, Me.Metadata.DefaultValueTo, Me.ParentViewModel)
                    Field2 = Me.DataClassControl2
                Case DataTypeDataRecord.Date, DataTypeDataRecord.Time
                    ' Date and Time share the date picker pair.
                    DatePicker = New DataFieldDatePicker()
                    DatePicker2 = New DataFieldDatePicker()
                    DatePicker.ViewModel = New DataFieldDatePickerViewModel(Me.Metadata, Metadata.DefaultValue, ParentViewModel)
                    DatePicker2.ViewModel = New DataFieldDatePickerViewModel(Me.Metadata, Metadata.DefaultValueTo, ParentViewModel)
                    ' Here the view models are read back through DataContext and cast to the
                    ' common base type rather than taken from the ViewModel property.
                    ViewModel1 = CType(DatePicker.DataContext, DataFieldFromToViewModel)
                    ViewModel2 = CType(DatePicker2.DataContext, DataFieldFromToViewModel)
                    Field1 = DatePicker
                    Field2 = DatePicker2
                    AddHandler CType(DatePicker.DataContext, DataFieldDatePickerViewModel).DataFieldValueChanged,
                        AddressOf OnSelectedDate1Changed
                    AddHandler CType(DatePicker2.DataContext, DataFieldDatePickerViewModel).DataFieldValueChanged,
                        AddressOf OnSelectedDate2Changed
            End Select
        End If

        ' Without a supported control type both halves stay unset and there is nothing to name.
        If ViewModel1 Is Nothing OrElse ViewModel2 Is Nothing Then Return

        ' Suffixes are applied once per instance; e.g. two halves both named "Amount" become
        ' "AmountVon" and "AmountBis".
        ViewModel1.Name = ViewModel1.Name & "Von"
        ViewModel2.Name = ViewModel2.Name & "Bis"

        ' Temporär zur Übergabe der Namen an die ReportDatenQuelle
        ViewModel1.NameTo = ViewModel2.Name
        ' The cross-links run after the suffixing, so each half stores the other's suffixed name,
        ' e.g. NameTo "AmountBis" on the first and NameFrom "AmountVon" on the second.
        ViewModel2.NameFrom = ViewModel1.Name

        'Hier die PropertyChanged Eigenschaft ViewModel1 hinzuwürfeln
        AddHandler ViewModel1.PropertyChanged, AddressOf Field1or2_PropertyChanged
        ' Both halves feed the same relay handler, so a change in either refreshes the combined
        ' IsEnabled or Visibility.
        AddHandler ViewModel2.PropertyChanged, AddressOf Field1or2_PropertyChanged
    End Sub
#Region "Initialisierung der einzelnen Controls"


    ''' <summary>
    ''' Creates a DataClassControl in Selection usage with the given default and hands the control
    ''' and its view model back through the ByRef parameters.
    ''' </summary>
    Private Sub InitializeDataClass(ByRef dataClassCtl As DataClassControl, ByRef fieldViewModel As DataFieldFromToViewModel, ByVal defaultVal As String, ByVal parentViewModel As PartViewModelBase)
        dataClassCtl = New DataClassControl(Me._partControl, Me.Metadata, Nothing, FieldUsage.Selection, defaultVal, False, parentViewModel, False)
        ' For both halves the view model's Field1 becomes the half's view model, so the first and
        ' second control each contribute their own Field1.
        fieldViewModel = dataClassCtl.ViewModel.Field1

        ' Handler hinzufügen
        AddHandler fieldViewModel.DataFieldValueChanged, AddressOf OnDataClass1ValueChanged

    End Sub

#End Region

#Region "Eingabefelder für die Auswahlmaske"


    ''' <summary>
    ''' Initialize sets only the control pair matching its branch; for any one instance the pairs of
    ''' the other branches are not set by it.
    ''' </summary>
    Private _dataFieldText As [Shared].Controls.DataFieldTextBox
    Friend Property DataFieldText As [Shared].Controls.DataFieldTextBox
        Get
            Return _dataFieldText
        End Get
        Set(ByVal value As [Shared].Controls.DataFieldTextBox)
            SetValue(_dataFieldText, value)
        End Set
    End Property

    Private _dataFieldText2 As [Shared].Controls.DataFieldTextBox
    Friend Property DataFieldText2 As [Shared].Controls.DataFieldTextBox
        Get
            Return _dataFieldText2
        End Get
        Set(ByVal value As [Shared].Controls.DataFieldTextBox)
            SetValue(_dataFieldText2, value)
        End Set
    End Property

    ''' <summary>
    ''' Combo box pair, built when the metadata has a data reference.
    ''' </summary>
    Private _dataFieldCombo As DataFieldCombobox
    Friend Property DataFieldCombo As DataFieldCombobox
        Get
            Return _dataFieldCombo
        End Get
        Set(ByVal value As DataFieldCombobox)
            SetValue(_dataFieldCombo, value)
        End Set
    End Property

    Private _dataFieldCombo2 As DataFieldCombobox
    Friend Property DataFieldCombo2 As DataFieldCombobox
        Get
            Return _dataFieldCombo2
        End Get
        Set(ByVal value As DataFieldCombobox)
            SetValue(_dataFieldCombo2, value)
        End Set
    End Property

    Private _dataReference As DataReferenceComboBoxControl
    Friend Property DataReference As DataReferenceComboBoxControl
        Get
            Return _dataReference
        End Get
        Set(ByVal value As DataReferenceComboBoxControl)
            SetValue(_dataReference, value)
        End Set
    End Property

    ''' <summary>
    ''' Filled through the ByRef parameter of InitializeDataClass for the date and time class types.
    ''' </summary>
    Private _dataClassControl As DataClassControl
    Friend Property DataClassControl As DataClassControl
        Get
            Return _dataClassControl
        End Get
        Set(ByVal value As DataClassControl)
            SetValue(_dataClassControl, value)
        End Set
    End Property

    ''' <summary>
    ''' Date picker pair, built for Date and Time fields.
    ''' </summary>
    Private _datePicker As DataFieldDatePicker
    Friend Property DatePicker As DataFieldDatePicker
        Get
            Return _datePicker
        End Get
        Set(ByVal value As DataFieldDatePicker)
            SetValue(_datePicker, value)
        End Set
    End Property

    Private _dataReference2 As DataReferenceComboBoxControl
    Friend Property DataReference2 As DataReferenceComboBoxControl
        Get
            Return _dataReference2
        End Get
        Set(ByVal value As DataReferenceComboBoxControl)
            SetValue(_dataReference2, value)
        End Set
    End Property

    Private _dataClassControl2 As DataClassControl
    Friend Property DataClassControl2 As DataClassControl
        Get
            Return _dataClassControl2
        End Get
        Set(ByVal value As DataClassControl)
            SetValue(_dataClassControl2, value)
        End Set
    End Property

    Private _datePicker2 As DataFieldDatePicker
    Friend Property DatePicker2 As DataFieldDatePicker
        Get
            Return _datePicker2
        End Get
        Set(ByVal value As DataFieldDatePicker)
            SetValue(_datePicker2, value)
        End Set
    End Property

#End Region

#Region "Eventhandler"


    ''' <summary>
    ''' Attached to both data class halves in InitializeDataClass.
    ''' </summary>
    Private Sub OnDataClass1ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Attached to the first date picker's value-changed event.
    ''' </summary>
    Private Sub OnSelectedDate1Changed(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' Attached to the second date picker's value-changed event.
    ''' </summary>
    Private Sub OnSelectedDate2Changed(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Attached to the first text box's value-changed event.
    ''' </summary>
    Private Sub OnText1ValueChanged(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Attached to the second text box's value-changed event.
    ''' </summary>
    Private Sub OnText2ValueChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Attached to the first combo box's value-changed event.
    ''' </summary>
    Private Sub OnCombo1ValueChanged(sender As Object, e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Attached to the second combo box's value-changed event.
    ''' </summary>
    Private Sub OnCombo2ValueChanged(sender As Object, e As System.EventArgs)

    End Sub

#End Region

End Class
