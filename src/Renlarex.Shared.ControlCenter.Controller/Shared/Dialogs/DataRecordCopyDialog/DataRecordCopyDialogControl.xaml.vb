' Drives a dialog that copies a data record. It reads the source record's key and matchcode values
' from a DataContainer, decides which target key inputs and copy options to show, and enables the
' copy action only once the required target values are filled in. The constructor derives the
' primary key fields and data classes from the part metadata. Initialize must run after
' DataClass1To and DataClass2To are assigned, so that their value changes feed CheckIsEnabledCopy.
' Both commands go through OnCopy, which packs source keys, target values and chosen option
' indexes into CopyStateChangedEventArgs for DoCopy. DoCopy then either closes the dialog through
' events or fills FailuresPopupVM, whose popup closes itself after three seconds.
Imports Renlarex.Core.Data
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.Exceptions
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports System.Windows.Input
Imports System.Windows.Threading

Namespace [Shared].Dialogs.DataRecordCopyDialog

    ''' <summary>
    ''' View model behind the copy dialog. The actual copy is done by whoever handles DoCopyEvent,
    ''' and this class only reacts to the result that handler passes back.
    ''' </summary>
    Friend Class DataRecordCopyViewModel
        Inherits ViewModelBase

#Region " CtorAndInit "
        ''' <summary>
        ''' The order of steps matters here. Key fields must exist before PrimaryDataClass1 can be
        ''' read from them, and PrimaryDataClass1 must be set before MatchcodeField1 or
        ''' MatchcodeField2 can find anything, since both are computed from it on each read.
        ''' </summary>
        Public Sub New(metadata As DataPart, presenter As IPartControl, data As DataContainer, dataFields As DialogDataFields)
            _metadata = metadata
            _sourceData = data
            _presenter = presenter
            Items = New CheckableObservableCollection(Of KeyValuePair(Of Integer, KeyValuePair(Of String, String)))
            ' Parts with DataObjectType 1 get one fixed option with index 1 and an empty second
            ' value, instead of the options listed in the metadata.
            If (_metadata.DataObjectType = 1) Then
                Items.Add(New KeyValuePair(Of Integer, KeyValuePair(Of String, String))(1, New KeyValuePair(Of String, String)("Mit Benutzer-Druckerzuordnungen", "")))
            Else
                ' Marks the collection as an article record copy only for the record name
                ' recArtikelstamm. What the flag changes is decided inside
                ' CheckableObservableCollection.
                If (_metadata.DataRecordName = "recArtikelstamm") Then
                    Items.IsArtikelRecordCopy = True
                End If

                ' Each metadata copy option becomes Key = option index and Value = (display text,
                ' ActiveByIndex). The index is what OnCopy later sends for each checked item.
                For Each Item As DataCopyOption In DirectCast(_metadata.DataCopyOptions, DataCopyOptions)
                    Items.Add(New KeyValuePair(Of Integer, KeyValuePair(Of String, String))(Item.Index, New KeyValuePair(Of String, String)(Item.Value, Item.ActiveByIndex)))
                Next
            End If
            ' Key fields are looked up by name in the part's field list. For a MultiDataEditPart
            ' only the first template's fields are searched. For any other DataPart type all three
            ' key fields stay Nothing.
            If TypeOf (_metadata) Is DataEditPart Then
                Me.PrimaryKeyField1 = DirectCast(DirectCast(_metadata, DataEditPart).Fields, DataEditPartFields).TryGetItem(_metadata.PrimaryKeyField1)
                If Not String.IsNullOrEmpty(_metadata.PrimaryKeyField2) Then
                    Me.PrimaryKeyField2 = DirectCast(DirectCast(_metadata, DataEditPart).Fields, DataEditPartFields).TryGetItem(_metadata.PrimaryKeyField2)
                End If
                If Not String.IsNullOrEmpty(_metadata.PrimaryKeyField3) Then
                    Me.PrimaryKeyField3 = DirectCast(DirectCast(_metadata, DataEditPart).Fields, DataEditPartFields).TryGetItem(_metadata.PrimaryKeyField3)
                End If
            ElseIf TypeOf (_metadata) Is MultiDataEditPart Then
                Me.PrimaryKeyField1 = DirectCast(DirectCast(_metadata, MultiDataEditPart).Templates(0).Fields, MultiDataEditPartFields).TryGetItem(_metadata.PrimaryKeyField1)
                If Not String.IsNullOrEmpty(_metadata.PrimaryKeyField2) Then
                    Me.PrimaryKeyField2 = DirectCast(DirectCast(_metadata, MultiDataEditPart).Templates(0).Fields, MultiDataEditPartFields).TryGetItem(_metadata.PrimaryKeyField2)
                End If
                If Not String.IsNullOrEmpty(_metadata.PrimaryKeyField3) Then
                    Me.PrimaryKeyField3 = DirectCast(DirectCast(_metadata, MultiDataEditPart).Templates(0).Fields, MultiDataEditPartFields).TryGetItem(_metadata.PrimaryKeyField3)
                End If
            End If

            ' For DataObjectType 1 only the first key's class and matchcodes are read. The history
            ' table values and PrimaryDataClass2 are left unset, so they travel as Nothing in the
            ' copy arguments.
            If _metadata.DataObjectType = 1 Then
                Me.PrimaryDataClass1 = DirectCast(PrimaryKeyField1.DataClass, DataClass)
                If Me.PrimaryDataClass1.HasMatchcode = True Then
                    ' Reading MatchcodeField1 here runs GetMatchcodeField on the class just
                    ' assigned. At this point PrimaryDataClass2 is still Nothing, so
                    ' MatchcodeField2 can only resolve to a Class_Key2 field of class 1.
                    Me.CopyMatchcode1From = Convert.ToString(data(MatchcodeField1.Name))
                    If MatchcodeField2 IsNot Nothing Then
                        Me.CopyMatchcode2From = Convert.ToString(data(MatchcodeField2.Name))
                    End If
                End If
            Else
                If _metadata.DataObjectType = 0 Then
                    Me.PrimaryDataClass1 = DirectCast(PrimaryKeyField1.DataClass, DataClass)
                    If Me.PrimaryDataClass1.HasMatchcode = True Then
                        Me.CopyMatchcode1From = Convert.ToString(data(MatchcodeField1.Name))
                        If MatchcodeField2 IsNot Nothing Then
                            Me.CopyMatchcode2From = Convert.ToString(data(MatchcodeField2.Name))
                        End If
                    End If

                    ' The history table names and keys are copied into fields only for
                    ' DataObjectType 0. They are passed unchanged into every
                    ' CopyStateChangedEventArgs built later.
                    _dataRecordFullName = _metadata.DataRecordFullName
                    _classNameForHistoryTable1 = _metadata.ClassNameForHistoryTable1
                    _classNameForHistoryTable2 = _metadata.ClassNameForHistoryTable2
                    _classKeysForHistoryTable1 = _metadata.ClassKeysForHistoryTable1
                    _classKeysForHistoryTable2 = _metadata.ClassKeysForHistoryTable2

                    ' A class identity is built by joining Name, PartnerId and PackageId. For
                    ' example, if both key fields point to the same class, the two strings match
                    ' and PrimaryDataClass2 stays Nothing, so key 2 is treated as a second key of
                    ' class 1.
                    Dim key1Class As String = $"{Me.PrimaryDataClass1.Name}{Me.PrimaryDataClass1.PartnerId}{Me.PrimaryDataClass1.PackageId}"
                    If PrimaryKeyField2 IsNot Nothing AndAlso PrimaryKeyField2.DataClass IsNot Nothing Then
                        Dim key2Class As String = $"{Me.PrimaryKeyField2.DataClass.Name}{Me.PrimaryKeyField2.DataClass.PartnerId}{Me.PrimaryKeyField2.DataClass.PackageId}"
                        If key1Class <> key2Class Then
                            Me.PrimaryDataClass2 = Me.PrimaryKeyField2.DataClass
                            ' MatchcodeField2 is evaluated again now that PrimaryDataClass2 is
                            ' set. If class 1 has no Class_Key2 field, it can now fall back to
                            ' class 2's own matchcode field.
                            If Me.PrimaryDataClass2.HasMatchcode = True AndAlso MatchcodeField2 IsNot Nothing Then
                                Me.CopyMatchcode2From = Convert.ToString(data(MatchcodeField2.Name))
                            End If
                        End If
                    End If
                End If
            End If
            'Keys
            Me.CopyKey1From = Convert.ToString(data(_metadata.PrimaryKeyField1))
            ' The source key values are read from the record by the metadata's key field names.
            ' Keys 2 and 3 are read only when a name is configured.
            If _metadata.PrimaryKeyField2 IsNot Nothing Then
                Me.CopyKey2From = Convert.ToString(data(_metadata.PrimaryKeyField2))
            End If
            If _metadata.PrimaryKeyField3 IsNot Nothing Then
                Me.CopyKey3From = Convert.ToString(data(_metadata.PrimaryKeyField3))
            End If

            ' This swap runs after the matchcode values were read, so the "from" matchcodes still
            ' come from the original class. Everything evaluated later, such as key visibility,
            ' GetMatchcodeField and the cache cleanup on close, uses the replacement class.
            If Me.PrimaryDataClass1 IsNot Nothing Then
                If Me.PrimaryDataClass1.KeyValue.Equals("clsKundeLieferant.Sage.System", StringComparison.OrdinalIgnoreCase) = True Then
                    ' For the one specific class key value, when the source key 2 is "K",
                    ' PrimaryDataClass1 is replaced by the metadata class with the second key
                    ' value. If several classes match, the last one in DataClasses wins.
                    For Each c As DataClass In _metadata.DataClasses
                        If Me.CopyKey2From = "K" Then
                            If c.KeyValue.Equals("clsLieferantKundeLieferant.Sage.System", StringComparison.OrdinalIgnoreCase) = True Then
                                Me.PrimaryDataClass1 = c
                            End If
                        End If
                    Next
                End If
            End If

            ' Created here because DoCopy and the OpenFailurePopup setter both use FailuresPopupVM
            ' without checking it for Nothing.
            Me.FailuresPopupVM = New Renlarex.Shared.ControlCenter.Controller.Shared.Controls.FailuresPopupViewModel()

            InitCommands()
        End Sub

        ''' <summary>
        ''' Must be called after DataClass1To and DataClass2To are assigned. Otherwise no value
        ''' changes are observed and the first enable check sees no target controls. It ends with a
        ''' full CheckIsEnabledCopy so the button starts in the right state.
        ''' </summary>
        Public Sub Initialize()
            If DataClass1To IsNot Nothing Then
                AddHandler Me.DataClass1To.ViewModel.Field1.PropertyChanged, AddressOf DataClassTo_PropertyChanged
                ' The alive query from the target fields is always answered with True by
                ' OnIsCurrentAppInfoAlive.
                AddHandler Me.DataClass1To.ViewModel.Field1.IsCurrentAppInfoAliveEvent, AddressOf OnIsCurrentAppInfoAlive
                If Me.DataClass1To.ViewModel.Field2 IsNot Nothing Then
                    AddHandler Me.DataClass1To.ViewModel.Field2.PropertyChanged, AddressOf DataClassTo_PropertyChanged
                    AddHandler Me.DataClass1To.ViewModel.Field2.IsCurrentAppInfoAliveEvent, AddressOf OnIsCurrentAppInfoAlive
                End If
            End If
            If DataClass2To IsNot Nothing Then
                AddHandler Me.DataClass2To.ViewModel.Field1.PropertyChanged, AddressOf DataClassTo_PropertyChanged
                AddHandler Me.DataClass2To.ViewModel.Field1.IsCurrentAppInfoAliveEvent, AddressOf OnIsCurrentAppInfoAlive
                If Me.DataClass2To.ViewModel.Field2 IsNot Nothing Then
                    AddHandler Me.DataClass2To.ViewModel.Field2.PropertyChanged, AddressOf DataClassTo_PropertyChanged
                    AddHandler Me.DataClass2To.ViewModel.Field2.IsCurrentAppInfoAliveEvent, AddressOf OnIsCurrentAppInfoAlive
                End If
            End If

            CheckIsEnabledCopy()
        End Sub

        ''' <summary>
        ''' Only changes to Value trigger a re-check. The changed field is passed along so
        ''' CheckIsEnabledCopy can tell which key it belongs to by its Name.
        ''' </summary>
        Private Sub DataClassTo_PropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
            If e.PropertyName = "Value" Then
                Dim field As DataFieldFromToViewModel = TryCast(sender, DataFieldFromToViewModel)
                If field IsNot Nothing Then
                    CheckIsEnabledCopy(field)
                End If
            End If
        End Sub

        ''' <summary>
        ''' The answer is returned through the ByRef argument, which is how the raising field reads
        ''' the reply.
        ''' </summary>
        Private Sub OnIsCurrentAppInfoAlive(ByRef isAlive As Boolean)
            isAlive = True
        End Sub

        ''' <summary>
        ''' Close goes through the same OnCopy path as Copy, only with the Aborted state.
        ''' </summary>
        Private Sub InitCommands()
            Me.CopyCommand = New DelegateCommand(AddressOf OnCopyCommand)
            Me.CloseCommand = New DelegateCommand(AddressOf OnCloseCommand)
        End Sub

        ''' <summary>
        ''' Finds the field that shows the given class in the edit part. It first looks for a field
        ''' of type Class_ (or Class_Key2 when isKey2) whose DataClassName equals the class Name,
        ''' and the first match wins. Only the name is compared, not PartnerId or PackageId. Without
        ''' a match, and only when isKey2 is False, it falls back to the first field named
        ''' Matchcode, then Ansprechpartner, then Bezeichnung. Otherwise it returns Nothing.
        ''' </summary>
        Private Function GetMatchcodeField(dataclass As DataClass, Optional isKey2 As Boolean = False) As DataPartField

            If dataclass Is Nothing Then Return Nothing
            Dim matchcodeIndex As Integer = -1
            Dim contactIndex As Integer = -1
            Dim descriptionIndex As Integer = -1
            Dim dataEditPartFields As DataEditPartFields = Nothing
            Dim multiDataEditPartFields As MultiDataEditPartFields = Nothing

            ' Field lists come from the same places as the primary key fields: the part itself, or
            ' the first template of a MultiDataEditPart.
            If TypeOf _metadata Is DataEditPart Then
                dataEditPartFields = DirectCast(_metadata, DataEditPart).Fields
            ElseIf TypeOf _metadata Is MultiDataEditPart Then
                multiDataEditPartFields = DirectCast(_metadata, MultiDataEditPart).Templates(0).Fields
            End If
            If dataEditPartFields IsNot Nothing Then
                For Each item As DataPartField In dataEditPartFields
                    If isKey2 Then
                        If item.DataType = DataTypeDataRecord.Class_Key2 Then
                            If item.DataClassName = dataclass.Name Then
                                Return item
                            End If
                        End If
                    Else
                        If item.DataType = DataTypeDataRecord.Class_ Then
                            If item.DataClassName = dataclass.Name Then
                                Return item
                            End If
                        End If
                    End If
                Next
                ' There is no name fallback for key 2, so a class without a Class_Key2 field
                ' yields Nothing. MatchcodeField2 then tries PrimaryDataClass2 instead.
                If Not isKey2 Then
                    matchcodeIndex = dataEditPartFields.FindIndex(Function(n) n.Name = "Matchcode")
                    If matchcodeIndex = -1 Then
                        contactIndex = dataEditPartFields.FindIndex(Function(n) n.Name = "Ansprechpartner")
                        If contactIndex = -1 Then
                            descriptionIndex = dataEditPartFields.FindIndex(Function(n) n.Name = "Bezeichnung")
                            If descriptionIndex <> -1 Then
                                Return dataEditPartFields(descriptionIndex)
                            End If
                        Else
                            Return dataEditPartFields(contactIndex)
                        End If
                    Else
                        Return dataEditPartFields(matchcodeIndex)
                    End If
                End If
            Else
                ' This branch mirrors the DataEditPart branch above, using the first template's
                ' fields.
                If multiDataEditPartFields IsNot Nothing Then
                    For Each item As MultiDataEditPartField In multiDataEditPartFields
                        If isKey2 Then
                            If item.DataType = DataTypeDataRecord.Class_Key2 Then
                                If item.DataClassName = dataclass.Name Then
                                    Return item
                                End If
                            End If
                        Else
                            If item.DataType = DataTypeDataRecord.Class_ Then
                                If item.DataClassName = dataclass.Name Then
                                    Return item
                                End If
                            End If
                        End If
                    Next
                    If Not isKey2 Then
                        matchcodeIndex = multiDataEditPartFields.FindIndex(Function(n) n.Name = "Matchcode")
                        If matchcodeIndex = -1 Then
                            contactIndex = multiDataEditPartFields.FindIndex(Function(n) n.Name = "Ansprechpartner")
                            If contactIndex = -1 Then
                                descriptionIndex = multiDataEditPartFields.FindIndex(Function(n) n.Name = "Bezeichnung")
                                If descriptionIndex <> -1 Then
                                    Return multiDataEditPartFields(descriptionIndex)
                                End If
                            Else
                                Return multiDataEditPartFields(contactIndex)
                            End If
                        Else
                            Return multiDataEditPartFields(matchcodeIndex)
                        End If
                    End If
                End If
            End If
            Return Nothing
        End Function

#End Region

        Friend Property PrimaryDataClass1 As DataClass
        Friend Property PrimaryDataClass2 As DataClass

        ''' <summary>
        ''' Part metadata given to the constructor. It is the source of key names, copy options,
        ''' field lists and the record title.
        ''' </summary>
        Private _metadata As DataPart
        ''' <summary>
        ''' Presenter whose Host.AppInfo is needed to report exceptions, and which is handed to the
        ''' cache cleanup on close.
        ''' </summary>
        Private _presenter As IPartControl
        ''' <summary>
        ''' The source record. Its values supply both the "from" keys and, when copying from a
        ''' template, the target keys.
        ''' </summary>
        Private _sourceData As DataContainer

        Public Delegate Sub CopyStateChangedHandler(sender As Object, e As CopyStateChangedEventArgs)

        Public Event CloseCopyDialogEvent()
        Public Event CopyDialogClosedEvent(success As Boolean)
        Public Event ShowErrorMessageEvent(message As String)
        ''' <summary>
        ''' Handlers fill subPartTitle and fieldTitle by reference for a message context.
        ''' HandleErrorResponse uses them as a prefix for the message.
        ''' </summary>
        Public Event ResolveMessageContextEvent(context As String, ByRef subPartTitle As String, ByRef fieldTitle As String)

        Private _failurePopupTimer As DispatcherTimer
        ''' <summary>
        ''' The handler performs the copy and reports back through the ByRef arguments: the service
        ''' response, whether it succeeded, and any exception. If no handler is attached, all three
        ''' keep their defaults and the copy is treated as failed with no response.
        ''' </summary>
        Public Event DoCopyEvent(e As CopyStateChangedEventArgs, ByRef response As DataServiceExecuteResponse, ByRef doCopyResult As Boolean, ByRef ex As Exception)

        Public Property FailuresPopupVM As Renlarex.Shared.ControlCenter.Controller.Shared.Controls.FailuresPopupViewModel

        Public ReadOnly Property DataRecordTitle As String
            Get
                Return _metadata.DataRecordTitle
            End Get
        End Property

        ''' <summary>
        ''' For DataObjectType 0 the key is shown when the class allows a visible key and its key
        ''' type is not TB. For other types it is hidden unless PrimaryKeyField1 exists, is not
        ''' Hidden, its class key type is not TB and the field's own DataType is not TB. For
        ''' example, a Visible field of type TB gives False.
        ''' </summary>
        Public ReadOnly Property IsKey1Visible As Boolean
            Get
                Dim keyVisible As Boolean = True
                If _metadata.DataObjectType = 0 Then
                    keyVisible = If(PrimaryDataClass1.IsKeyVisible AndAlso Not (PrimaryDataClass1.DataTypeKey = KeyDataType.TB), True, False)
                Else
                    keyVisible = False
                    If Me.PrimaryKeyField1 IsNot Nothing AndAlso Me.PrimaryKeyField1.Visibility <> Enumerations.Visibility.Hidden Then
                        If Me.PrimaryKeyField1.DataClass IsNot Nothing AndAlso Me.PrimaryKeyField1.DataClass.DataTypeKey = KeyDataType.TB Then
                            keyVisible = False
                        Else
                            keyVisible = If(Me.PrimaryKeyField1.DataType <> DataTypeDataRecord.TB, True, False)
                        End If
                    End If
                End If

                Return keyVisible
            End Get
        End Property

        ''' <summary>
        ''' Key 2 can be shown in two ways. The first is as the second key of class 1, which needs a
        ''' DataClassExtField on the field and a Key2 type other than TB and None. The second is as
        ''' the key of a separate PrimaryDataClass2 whose key type is not TB.
        ''' </summary>
        Public ReadOnly Property IsKey2Visible As Boolean
            Get
                Dim keyVisible As Boolean = False
                If Me.PrimaryKeyField2 IsNot Nothing AndAlso Me.PrimaryKeyField2.Visibility <> Enumerations.Visibility.Hidden Then
                    If Me.PrimaryKeyField2.DataClassExtField IsNot Nothing AndAlso Me.PrimaryKeyField2.DataClass IsNot Nothing _
                        AndAlso Me.PrimaryDataClass1.DataTypeKey2 <> KeyDataType.TB AndAlso Me.PrimaryDataClass1.DataTypeKey2 <> Enumerations.Key2DataType.None Then
                        keyVisible = True
                    Else
                        If Me.PrimaryKeyField2.DataClass IsNot Nothing AndAlso PrimaryDataClass2 IsNot Nothing AndAlso Me.PrimaryDataClass2.DataTypeKey <> KeyDataType.TB Then
                            keyVisible = True
                        End If
                    End If
                End If

                Return keyVisible
            End Get
        End Property

        ''' <summary>
        ''' The matchcode-2 text input is shown only when a key 2 field exists, its key input is not
        ''' shown, and the field's visibility is exactly Visible. Any other non-Hidden visibility
        ''' also hides it.
        ''' </summary>
        Public ReadOnly Property IsMatchcode2Visible As Boolean
            Get
                If Me.PrimaryKeyField2 Is Nothing Then
                    Return False
                End If
                If IsKey2Visible OrElse Me.PrimaryKeyField2.Visibility <> Enumerations.Visibility.Visible Then
                    Return False
                End If
                Return True
            End Get
        End Property

        Public ReadOnly Property MatchcodeField1 As DataPartField
            Get
                Return GetMatchcodeField(PrimaryDataClass1)
            End Get
        End Property

        ''' <summary>
        ''' Prefers class 1's Class_Key2 field. If there is none, it falls back to
        ''' PrimaryDataClass2's own field, including the Matchcode, Ansprechpartner and Bezeichnung
        ''' name fallback. It is recomputed on each read, so the result follows later changes to the
        ''' data classes.
        ''' </summary>
        Public ReadOnly Property MatchcodeField2 As DataPartField
            Get
                Dim dataPartField As DataPartField = GetMatchcodeField(PrimaryDataClass1, True)
                If dataPartField Is Nothing AndAlso Me.PrimaryDataClass2 IsNot Nothing Then
                    dataPartField = GetMatchcodeField(Me.PrimaryDataClass2)
                End If

                Return dataPartField
            End Get
        End Property
        Public ReadOnly Property HasMatchcode2 As Boolean
            Get
                Return Me.MatchcodeField2 IsNot Nothing
            End Get
        End Property

        Public Property Items As CheckableObservableCollection(Of KeyValuePair(Of Integer, KeyValuePair(Of String, String)))
            Get
                Return _items
            End Get
            Set(value As CheckableObservableCollection(Of KeyValuePair(Of Integer, KeyValuePair(Of String, String))))
                SetValue(_items, value, "Items")
            End Set
        End Property
        Private _items As CheckableObservableCollection(Of KeyValuePair(Of Integer, KeyValuePair(Of String, String)))

        ''' <summary>
        ''' Target key input controls. Their view models' Field1 and Field2 supply the target values
        ''' and drive the enable check. When they are Nothing, the plain matchcode text properties
        ''' are used instead.
        ''' </summary>
        Public Property DataClass1To As DataClassControl
        Public Property DataClass2To As DataClassControl

        Public Property CopyMatchcode1To As String
            Get
                Return _copyMatchcode1To
            End Get
            Set(value As String)

                ' Typing a key 1 matchcode re-runs the enable check. When key 2 is shown through
                ' DataClass2To, that control's view model is passed along with it.
                SetValue(_copyMatchcode1To, value, "CopyMatchcode1To")
                If Me.PrimaryKeyField2 IsNot Nothing AndAlso DataClass2To IsNot Nothing Then
                    CheckIsEnabledCopy(DataClass2To.ViewModel)
                Else
                    CheckIsEnabledCopy()
                End If

            End Set
        End Property
        Private _copyMatchcode1To As String

        Public Property CopyMatchcode2To As String
            Get
                Return _copyMatchcode2To
            End Get
            Set(value As String)
                ' Mirrors CopyMatchcode1To, but passes DataClass1To's view model when a key 1
                ' field and control exist.
                SetValue(_copyMatchcode2To, value, "CopyMatchcode2To")

                If Me.PrimaryKeyField1 IsNot Nothing AndAlso DataClass1To IsNot Nothing Then
                    CheckIsEnabledCopy(DataClass1To.ViewModel)
                Else
                    CheckIsEnabledCopy()
                End If
            End Set
        End Property
        Private _copyMatchcode2To As String

        Public Property CopyMatchcode3To As String
            Get
                Return _copyMatchcode3To
            End Get
            Set(value As String)
                ' A key 3 field always requires this text to be non-empty before copying is
                ' allowed. The full check therefore re-runs on every change.
                SetValue(_copyMatchcode3To, value, "CopyMatchcode3To")

                CheckIsEnabledCopy()
            End Set
        End Property
        Private _copyMatchcode3To As String

        Public Property CopyKey1From As String
            Get
                Return _copyKey1From
            End Get
            Set(value As String)
                SetValue(_copyKey1From, value, "CopyKey1From")
            End Set
        End Property
        Private _copyKey1From As String

        Public Property CopyKey2From As String
            Get
                Return _copyKey2From
            End Get
            Set(value As String)
                SetValue(_copyKey2From, value, "CopyKey2From")
            End Set
        End Property
        Private _copyKey2From As String

        Public Property CopyKey3From As String
            Get
                ' The backing field is named _copy3From. It is also the field written by the
                ' setter below.
                Return _copy3From
            End Get
            Set(value As String)
                SetValue(_copy3From, value, "CopyKey3From")
            End Set
        End Property
        Private _copy3From As String


        Public Property CopyMatchcode1From As String
            Get
                Return _copyMatchcode1From
            End Get
            Set(value As String)
                SetValue(_copyMatchcode1From, value, "CopyMatchcode1From")
            End Set
        End Property
        Private _copyMatchcode1From As String

        Public Property CopyMatchcode2From As String
            Get
                Return _copyMatchcode2From
            End Get
            Set(value As String)
                SetValue(_copyMatchcode2From, value, "CopyMatchcode2From")
            End Set
        End Property
        Private _copyMatchcode2From As String

        Public Property CopyMatchcode3From As String
            Get
                Return _copyMatchcode3From
            End Get
            Set(value As String)
                SetValue(_copyMatchcode3From, value, "CopyMatchcode3From")
            End Set
        End Property
        Private _copyMatchcode3From As String

        Public Property PrimaryKeyField1 As DataPartField
            Get
                Return _primaryKeyField1
            End Get
            Set(value As DataPartField)
                SetValue(_primaryKeyField1, value, "PrimaryKeyField1")
            End Set
        End Property
        Private _primaryKeyField1 As DataPartField

        Public Property PrimaryKeyField2 As DataPartField
            Get
                Return _primaryKeyField2
            End Get
            Set(value As DataPartField)
                SetValue(_primaryKeyField2, value, "PrimaryKeyField2")
            End Set
        End Property
        Private _primaryKeyField2 As DataPartField

        Public Property PrimaryKeyField3 As DataPartField
            Get
                Return _primaryKeyField3
            End Get
            Set(value As DataPartField)
                SetValue(_primaryKeyField3, value, "PrimaryKeyField3")
            End Set
        End Property
        Private _primaryKeyField3 As DataPartField

        Public ReadOnly Property HasPrimaryField3 As Boolean
            Get
                Return Me.PrimaryKeyField3 IsNot Nothing
            End Get
        End Property

        ''' <summary>
        ''' Bound to the copy button's enabled state and written only by CheckIsEnabledCopy.
        ''' </summary>
        Public Property IsCopyEnabled() As Boolean
            Get
                Return _isCopyEnabled
            End Get
            Set(ByVal value As Boolean)
                SetValue(_isCopyEnabled, value, "IsCopyEnabled")
            End Set
        End Property
        Private _isCopyEnabled As Boolean

        Public Property CloseCommand As ICommand
            Get
                Return _closeCommand
            End Get
            Set(ByVal value As ICommand)
                SetValue(_closeCommand, value, "CloseCommand")
            End Set
        End Property
        Private _closeCommand As ICommand

        Public Property CopyCommand As ICommand
            Get
                Return _copyCommand
            End Get
            Set(ByVal value As ICommand)
                SetValue(_copyCommand, value, "CopyCommand")
            End Set
        End Property
        Private _copyCommand As ICommand

        ''' <summary>
        ''' The four history table values are set only in the DataObjectType 0 constructor path.
        ''' They are forwarded to the copy arguments in both OnCopy and CopyDataFromTemplateRecord.
        ''' </summary>
        Public Property ClassNameForHistoryTable1() As String
            Get
                Return _classNameForHistoryTable1
            End Get
            Set(ByVal value As String)
                SetValue(_classNameForHistoryTable1, value, "ClassNameForHistoryTable1")
            End Set
        End Property
        Private _classNameForHistoryTable1 As String

        Public Property ClassNameForHistoryTable2() As String
            Get
                Return _classNameForHistoryTable2
            End Get
            Set(ByVal value As String)
                SetValue(_classNameForHistoryTable2, value, "ClassNameForHistoryTable2")
            End Set
        End Property
        Private _classNameForHistoryTable2 As String

        Public Property ClassKeysForHistoryTable1() As String
            Get
                Return _classKeysForHistoryTable1
            End Get
            Set(ByVal value As String)
                SetValue(_classKeysForHistoryTable1, value, "ClassKeysForHistoryTable1")
            End Set
        End Property
        Private _classKeysForHistoryTable1 As String

        Public Property ClassKeysForHistoryTable2() As String
            Get
                Return _classKeysForHistoryTable2
            End Get
            Set(ByVal value As String)
                SetValue(_classKeysForHistoryTable2, value, "ClassKeysForHistoryTable2")
            End Set
        End Property
        Private _classKeysForHistoryTable2 As String

        Public Property DataRecordFullName() As String
            Get
                Return _dataRecordFullName
            End Get
            Set(ByVal value As String)
                SetValue(_dataRecordFullName, value, "DataRecordFullName")
            End Set
        End Property
        Private _dataRecordFullName As String


        Public ReadOnly Property TextFrom() As String
            Get
                Return My.Resources.CopyRecordFrom
            End Get
        End Property
        Public ReadOnly Property TextTo() As String
            Get
                Return My.Resources.CopyRecordTo
            End Get
        End Property

        Public ReadOnly Property Button1Text() As String
            Get
                Return My.Resources.Copy
            End Get
        End Property
        Public ReadOnly Property Button2Text() As String
            Get
                Return My.Resources.DoNotCopy
            End Get
        End Property

        ''' <summary>
        ''' False when Items is Nothing or has no entries. With DataObjectType 1 there is always
        ''' exactly one entry.
        ''' </summary>
        Public ReadOnly Property HasItems As Boolean
            Get
                Return Items IsNot Nothing AndAlso Items.Count > 0
            End Get
        End Property

        ''' <summary>
        ''' Stored without SetValue, so bound views get no change notification when this value
        ''' changes.
        ''' </summary>
        Public Property IsSilentExecution() As Boolean
            Get
                Return _IsSilentExecution
            End Get
            Set(ByVal value As Boolean)
                _IsSilentExecution = value
            End Set
        End Property
        Private _IsSilentExecution As Boolean

#Region " State: Closed, Copy, UserErrorMessageToPresenter ... "

        ''' <summary>
        ''' Checks the keys in order and stops at the first one that fails. For key 1: when a
        ''' changed field is passed, its value is checked only if its Name matches DataClass1To's
        ''' Field1; any other field leaves enabled True for this step. Without an argument, Field1
        ''' itself must be non-empty and error-free. Example: key 1 shown, no argument, Field1.Value
        ''' empty, so the copy button is disabled and key 2 is never checked.
        ''' </summary>
        Private Sub CheckIsEnabledCopy(Optional dcViewModel As DataFieldFromToViewModel = Nothing)
            Dim enabled As Boolean = True
            If Me.IsKey1Visible Then
                If dcViewModel IsNot Nothing Then
                    If dcViewModel.Name = DataClass1To.ViewModel.Field1.Name Then
                        enabled = Not String.IsNullOrEmpty(dcViewModel.Value) AndAlso Not dcViewModel.HasErrors
                    End If
                Else
                    enabled = Not String.IsNullOrEmpty(DataClass1To.ViewModel.Field1.Value) AndAlso Not DataClass1To.ViewModel.Field1.HasErrors
                End If
            Else
                ' With no visible key input, the typed matchcode 1 is the only requirement for the
                ' first key.
                enabled = Not String.IsNullOrEmpty(CopyMatchcode1To)
            End If

            If enabled = False Then
                IsCopyEnabled = enabled
                Return
            End If

            ' The key 2 value comes from DataClass1To's Field2 when DataClass1To exists, and from
            ' DataClass2To's Field1 otherwise. Because of the ElseIf, DataClass2To is never
            ' consulted while DataClass1To is set.
            If Me.PrimaryKeyField2 IsNot Nothing Then
                If IsKey2Visible Then
                    If dcViewModel IsNot Nothing Then
                        If DataClass1To IsNot Nothing Then
                            If dcViewModel.Name = DataClass1To.ViewModel.Field2.Name Then
                                enabled = Not String.IsNullOrEmpty(DataClass1To.ViewModel.Field2.Value) AndAlso Not dcViewModel.HasErrors
                            End If
                        ElseIf DataClass2To IsNot Nothing Then
                            If dcViewModel.Name = DataClass2To.ViewModel.Field1.Name Then
                                enabled = Not String.IsNullOrEmpty(DataClass2To.ViewModel.Field1.Value) AndAlso Not dcViewModel.HasErrors
                            End If
                        End If
                    Else
                        If DataClass1To IsNot Nothing Then
                            enabled = Not String.IsNullOrEmpty(DataClass1To.ViewModel.Field2.Value) AndAlso Not DataClass1To.ViewModel.Field2.HasErrors
                        ElseIf DataClass2To IsNot Nothing Then
                            enabled = Not String.IsNullOrEmpty(DataClass2To.ViewModel.Field1.Value) AndAlso Not DataClass2To.ViewModel.Field1.HasErrors
                        End If
                    End If
                Else
                    ' When neither the key 2 input nor the matchcode-2 input is shown, key 2 adds
                    ' no requirement.
                    If IsMatchcode2Visible Then
                        enabled = Not String.IsNullOrEmpty(CopyMatchcode2To)
                    End If
                End If

                If enabled = False Then
                    IsCopyEnabled = enabled
                    Return
                End If
            End If

            If Me.PrimaryKeyField3 IsNot Nothing Then
                enabled = Not String.IsNullOrEmpty(CopyMatchcode3To)
            End If

            IsCopyEnabled = enabled
        End Sub

        Private Sub OnCopyCommand(parametrs As Object)
            OnCopy(CopyStateChangedEventArgs.CopyMessageBoxState.Copy)
        End Sub

        ''' <summary>
        ''' Copies without user input. The target keys are the source record's own key values, every
        ''' copy option from the metadata is included regardless of what is checked, and the
        ''' CopyDataFromTemplateRecord flag tells the DoCopyEvent handler about this mode. It reads
        ''' _sourceData directly, so the source record must contain each configured key field.
        ''' </summary>
        Public Sub CopyDataFromTemplateRecord()

            Dim dList As New List(Of KeyValuePair(Of String, String))
            Dim dList1 As New List(Of KeyValuePair(Of String, String))
            Dim args As CopyStateChangedEventArgs

            ' The "to" matchcodes are passed in the same order as the keys: 1, 2, 3. Entries may
            ' be Nothing when nothing was typed.
            Dim listTo As New List(Of String) From {Me.CopyMatchcode1To, Me.CopyMatchcode2To, Me.CopyMatchcode3To}

            Dim oKey1 As String = String.Empty
            Dim oKey2 As String = String.Empty
            Dim oKey3 As String = String.Empty

            ' dList holds pairs of key field name and source value. dList1 holds the target
            ' values, which here equal the current record values. Both lists keep the same key
            ' order.
            dList.Add(New System.Collections.Generic.KeyValuePair(Of String, String)(Me.PrimaryKeyField1.Name, Me.CopyKey1From))
            oKey1 = _sourceData.Item(Me.PrimaryKeyField1.Name).ToString
            dList1.Add(New System.Collections.Generic.KeyValuePair(Of String, String)(Me.PrimaryKeyField1.Name, oKey1))

            If Me.PrimaryKeyField2 IsNot Nothing Then
                oKey2 = _sourceData.Item(Me.PrimaryKeyField2.Name).ToString
                dList.Add(New System.Collections.Generic.KeyValuePair(Of String, String)(Me.PrimaryKeyField2.Name, Me.CopyKey2From))
                dList1.Add(New System.Collections.Generic.KeyValuePair(Of String, String)(Me.PrimaryKeyField2.Name, oKey2))
            End If

            If Me.PrimaryKeyField3 IsNot Nothing Then
                oKey3 = _sourceData.Item(Me.PrimaryKeyField3.Name).ToString
                ' For key 3 the "from" value is CopyMatchcode3From, not CopyKey3From, in both copy
                ' paths.
                dList.Add(New System.Collections.Generic.KeyValuePair(Of String, String)(Me.PrimaryKeyField3.Name, Me.CopyMatchcode3From))
                dList1.Add(New System.Collections.Generic.KeyValuePair(Of String, String)(Me.PrimaryKeyField3.Name, oKey3))
            End If

            Dim listItems As New List(Of Integer)
            ' Unlike OnCopy, this takes every metadata option index. For DataObjectType 1 that is
            ' the metadata list, not the single fixed item shown in the dialog.
            For Each dataCopyOption As DataCopyOption In _metadata.DataCopyOptions
                listItems.Add(dataCopyOption.Index)
            Next
            args = New CopyStateChangedEventArgs(CopyStateChangedEventArgs.CopyMessageBoxState.Copy, _sourceData, dList, dList1, Me.PrimaryKeyField1.DataClass, listTo, listItems.ToArray, Nothing _
                                                 , Me.ClassNameForHistoryTable1, Me.ClassNameForHistoryTable2, Me.ClassKeysForHistoryTable1, Me.ClassKeysForHistoryTable2, DataRecordFullName)
            args.CopyDataFromTemplateRecord = True

            ' DataClass2 is set only when a second target control exists, that is, when key 2
            ' belongs to a separate class.
            If DataClass2To IsNot Nothing Then
                args.DataClass2 = Me.PrimaryKeyField2.DataClass
            End If
            DoCopy(args)
            Return
        End Sub

        ''' <summary>
        ''' Builds the copy arguments from what the user entered and hands them to DoCopy. Close
        ''' uses the same path with Aborted, so both paths read PrimaryKeyField1.Name and need a key
        ''' 1 field.
        ''' </summary>
        Private Sub OnCopy(messageBoxState As CopyStateChangedEventArgs.CopyMessageBoxState)
            Dim dList As New List(Of KeyValuePair(Of String, String))
            Dim dList1 As New List(Of KeyValuePair(Of String, String))
            Dim args As CopyStateChangedEventArgs

            Dim listTo As New List(Of String) From {Me.CopyMatchcode1To, Me.CopyMatchcode2To, Me.CopyMatchcode3To}
            Dim listItems As New List(Of Integer)
            dList.Add(New KeyValuePair(Of String, String)(Me.PrimaryKeyField1.Name, Me.CopyKey1From))
            ' The key 1 target comes from the DataClass1To control's Field1 when it exists.
            ' Otherwise it is the typed matchcode under the MatchcodeField1 name.
            If DataClass1To IsNot Nothing Then
                dList1.Add(New KeyValuePair(Of String, String)(CType(DataClass1To.DataContext, DataClassViewModel).Field1.Name, CType(DataClass1To.DataContext, DataClassViewModel).Field1.Value))
            Else
                dList1.Add(New KeyValuePair(Of String, String)(Me.MatchcodeField1.Name, Me.CopyMatchcode1To))
            End If

            If Me.PrimaryKeyField2 IsNot Nothing Then
                dList.Add(New System.Collections.Generic.KeyValuePair(Of String, String)(Me.PrimaryKeyField2.Name, Me.CopyKey2From))
                ' The key 2 target is chosen in the same order as in CheckIsEnabledCopy:
                ' DataClass1To's Field2, then DataClass2To's Field1, then the typed matchcode 2
                ' under MatchcodeField2's name.
                If DataClass1To IsNot Nothing Then
                    dList1.Add(New KeyValuePair(Of String, String)(CType(DataClass1To.DataContext, DataClassViewModel).Field2.Name, CType(DataClass1To.DataContext, DataClassViewModel).Field2.Value))
                ElseIf DataClass2To IsNot Nothing Then
                    dList1.Add(New KeyValuePair(Of String, String)(CType(DataClass2To.DataContext, DataClassViewModel).Field1.Name, CType(DataClass2To.DataContext, DataClassViewModel).Field1.Value))
                Else
                    dList1.Add(New KeyValuePair(Of String, String)(Me.MatchcodeField2.Name, Me.CopyMatchcode2To))
                End If
            End If
            If Me.PrimaryKeyField3 IsNot Nothing Then
                dList.Add(New System.Collections.Generic.KeyValuePair(Of String, String)(Me.PrimaryKeyField3.Name, Me.CopyMatchcode3From))
                dList1.Add(New System.Collections.Generic.KeyValuePair(Of String, String)(Me.PrimaryKeyField3.Name, Me.CopyMatchcode3To))
            End If
            ' Walks the checked options through SelectedItems' current position, starting at the
            ' first item and moving until CurrentItem is Nothing. Each item is a CheckWrapper
            ' whose Value.Key is the option index set in the constructor.
            If Me.Items IsNot Nothing AndAlso Me.Items.SelectedItems IsNot Nothing AndAlso Me.Items.SelectedItems.MoveCurrentToFirst Then
                While Me.Items.SelectedItems.CurrentItem IsNot Nothing
                    listItems.Add(TryCast(Me.Items.SelectedItems.CurrentItem, CheckWrapper(Of KeyValuePair(Of Integer, KeyValuePair(Of String, String)))).Value.Key)
                    Me.Items.SelectedItems.MoveCurrentToNext()
                End While
            End If
            args = New CopyStateChangedEventArgs(messageBoxState, _sourceData, dList, dList1, Me.PrimaryKeyField1.DataClass, listTo, listItems.ToArray, Nothing _
                                                 , Me.ClassNameForHistoryTable1, Me.ClassNameForHistoryTable2, Me.ClassKeysForHistoryTable1, Me.ClassKeysForHistoryTable2, DataRecordFullName)
            If DataClass2To IsNot Nothing Then
                args.DataClass2 = Me.PrimaryKeyField2.DataClass
            End If

            DoCopy(args)
        End Sub

        ''' <summary>
        ''' Aborted closes the dialog as unsuccessful. Copy clears old errors, then lets the
        ''' DoCopyEvent handler do the work. An exception it reports takes priority over the result
        ''' flag. Otherwise success closes the dialog, and failure is reported from the response.
        ''' </summary>
        Private Sub DoCopy(e As CopyStateChangedEventArgs)
            Select Case e.State

                Case CopyStateChangedEventArgs.CopyMessageBoxState.Aborted
                    CloseCopyDialog(False)

                Case CopyStateChangedEventArgs.CopyMessageBoxState.Copy
                    Dim copyResult As Boolean = False
                    Dim response As DataServiceExecuteResponse = Nothing
                    Dim ex As Exception = Nothing
                    Me.FailuresPopupVM.ErrorItems.Clear()
                    RaiseEvent DoCopyEvent(e, response, copyResult, ex)
                    If ex IsNot Nothing Then
                        ' The exception is shown only when presenter, host and AppInfo are all
                        ' available. Otherwise the dialog stays open with no error shown.
                        If _presenter IsNot Nothing AndAlso _presenter.Host IsNot Nothing AndAlso _presenter.Host.AppInfo IsNot Nothing Then
                            Dim item As DialogErrorItem
                            ' A permission exception is shown with its own message. Other
                            ' exceptions are wrapped in the copy-error format, using the inner
                            ' exception's message when there is one, and converted through
                            ' UserFriendlyClientException to get technical details for the error
                            ' item.
                            If TypeOf ex Is InvalidResourcePermissionException Then
                                item = DialogErrorItem.CreateDialogError(ex.Message, Renlarex.Core.Data.DataActionResultMessageSeverity.Error, String.Empty)
                            Else
                                Dim message As String = String.Empty
                                If ex.InnerException Is Nothing Then
                                    message = My.Resources.ErrorCopyRecordFormat(ex.Message)
                                Else
                                    message = My.Resources.ErrorCopyRecordFormat(ex.InnerException.Message)
                                End If
                                Dim userEx As New UserFriendlyClientException(message, message, "", _presenter.Host.AppInfo)
                                item = DialogErrorItem.CreateDialogError(userEx.Message, Renlarex.Core.Data.DataActionResultMessageSeverity.Error, userEx.TechnicalDetails)
                            End If
                            Me.FailuresPopupVM.ErrorItems.AddOnTop(item)
                            Me.OpenFailurePopup = True
                        End If
                    Else
                        If copyResult Then
                            CloseCopyDialog(True)
                        Else
                            HandleErrorResponse(response)
                        End If
                    End If

                    Exit Select
            End Select
        End Sub

        ''' <summary>
        ''' Raises the close event and then the closed event with the outcome. For each target
        ''' control it then asks DataClassHelper to remove the typed value from the cache for class
        ''' 1 or class 2. This cleanup runs for both success and abort.
        ''' </summary>
        Private Sub CloseCopyDialog(success As Boolean)
            RaiseEvent CloseCopyDialogEvent()
            RaiseEvent CopyDialogClosedEvent(success)
            If DataClass1To IsNot Nothing Then
                DataClassHelper.DoDataClassDeleteFromCache(_presenter, PrimaryDataClass1, DataClass1To.ViewModel.Field1.ValueInvariant, ErrorMessage)
            End If
            If DataClass2To IsNot Nothing Then
                DataClassHelper.DoDataClassDeleteFromCache(_presenter, PrimaryDataClass2, DataClass2To.ViewModel.Field1.ValueInvariant, ErrorMessage)
            End If
        End Sub

        ''' <summary>
        ''' A missing response only raises the generic error message event, and the popup is not
        ''' touched. Otherwise each message is prefixed with the titles resolved for its context.
        ''' For example, subpart "Address" and field "Name" turn "required" into "Address/Name:
        ''' required", while a field title alone gives "Name: required".
        ''' </summary>
        Private Sub HandleErrorResponse(response As DataServiceExecuteResponse)
            If response Is Nothing Then
                RaiseEvent ShowErrorMessageEvent(My.Resources.ErrorOnExecuteFunction)
            Else
                If response.Messages IsNot Nothing Then
                    ' Messages are visited from last to first and each is passed to AddOnTop. If
                    ' AddOnTop places each new item first, the popup lists them in the response's
                    ' own order.
                    For i As Integer = response.Messages.Count - 1 To 0 Step -1
                        Dim message As DataActionResultMessage = response.Messages(i)
                        Dim myMsg As String = message.Message
                        Dim myMsgSubPartTitle As String = ""
                        Dim myMsgFieldTitle As String = ""
                        RaiseEvent ResolveMessageContextEvent(message.Context, myMsgSubPartTitle, myMsgFieldTitle)
                        If (myMsgSubPartTitle.Length > 0 And myMsgFieldTitle.Length > 0) Then
                            myMsg = myMsgSubPartTitle & "/" & myMsgFieldTitle & ": " & myMsg
                        ElseIf myMsgFieldTitle.Length > 0 Then
                            myMsg = myMsgFieldTitle & ": " & myMsg
                        ElseIf myMsgSubPartTitle.Length > 0 Then
                            myMsg = myMsgSubPartTitle & ": " & myMsg
                        End If
                        Dim item As DialogErrorItem = DialogErrorItem.CreateDialogError(myMsg, message.Severity, "")
                        Me.FailuresPopupVM.ErrorItems.AddOnTop(item)
                    Next
                End If
                ' The popup opens only if at least one error item exists. A response with no
                ' messages leaves the popup closed.
                Me.OpenFailurePopup = Me.FailuresPopupVM.ErrorItems.Count > 0
            End If
        End Sub

#Region "Popup open/close handling"
        ''' <summary>
        ''' The popup view model's flag is updated before this property's own notification. Opening
        ''' starts the auto-close timer and closing stops it.
        ''' </summary>
        Public Property OpenFailurePopup() As Boolean
            Get
                Return _openFailurePopup
            End Get
            Set(ByVal value As Boolean)
                Me.FailuresPopupVM.IsPopupOpen = value
                SetValue(_openFailurePopup, value, "OpenFailurePopup")

                If value Then
                    StartFailurePopupTimer()
                Else
                    StopFailurePopupTimer()
                End If
            End Set
        End Property
        Private _openFailurePopup As Boolean

        ''' <summary>
        ''' A timer is created only when none is running. Setting OpenFailurePopup to True again
        ''' while the popup is open therefore does not restart the three-second countdown.
        ''' </summary>
        Private Sub StartFailurePopupTimer()
            If _failurePopupTimer Is Nothing Then
                _failurePopupTimer = New DispatcherTimer
                _failurePopupTimer.Interval = TimeSpan.FromSeconds(3)
                AddHandler _failurePopupTimer.Tick, AddressOf FailurePopupTimer_Tick
                _failurePopupTimer.Start()
            End If
        End Sub

        Private Sub StopFailurePopupTimer()
            If _failurePopupTimer Is Nothing Then Return
            _failurePopupTimer.Stop()
            RemoveHandler _failurePopupTimer.Tick, AddressOf FailurePopupTimer_Tick
            _failurePopupTimer = Nothing
        End Sub

        ''' <summary>
        ''' The timer is detached and cleared before OpenFailurePopup is set to False. The setter's
        ''' call to StopFailurePopupTimer then finds no timer and returns at once.
        ''' </summary>
        Private Sub FailurePopupTimer_Tick(sender As Object, e As EventArgs)
            If _failurePopupTimer Is Nothing Then Return
            _failurePopupTimer.Stop()
            RemoveHandler _failurePopupTimer.Tick, AddressOf FailurePopupTimer_Tick
            _failurePopupTimer = Nothing
            Me.OpenFailurePopup = False
        End Sub
#End Region

        ''' <summary>
        ''' Closing goes through OnCopy with Aborted, so DoCopy closes the dialog as unsuccessful
        ''' and runs the same cache cleanup.
        ''' </summary>
        Private Sub OnCloseCommand(parametrs As Object)
            OnCopy(CopyStateChangedEventArgs.CopyMessageBoxState.Aborted)
        End Sub

#End Region
    End Class
End Namespace
