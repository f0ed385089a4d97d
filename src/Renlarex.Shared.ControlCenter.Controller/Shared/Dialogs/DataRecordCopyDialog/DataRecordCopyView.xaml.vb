' Builds and runs a copy dialog for a data record. The constructor creates a
' DataRecordCopyViewModel, clones its primary key fields into editable target fields, and gives
' each target a single "GenerateNewKey" function. It wraps those fields in DataClassControl
' instances placed in the two panels, then assigns the view model as DataContext, which subscribes
' the view to its close and error events. ShowCopyDialog hosts the view in a modal
' ConfigurationLightBox2, and the Loaded handler defers applying default key values until the view
' is shown. Keyboard and mouse handlers toggle check boxes on Return, swallow other Return presses
' and close the failures popup.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports DevExpress.Xpf.Editors
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.LightBox

Namespace [Shared].Dialogs.DataRecordCopyDialog

    Partial Class DataRecordCopyView
        Inherits UserControl
        Implements ILightboxContent

#Region "Fields"

        ''' <summary>
        ''' Set only by the parameterized constructor. ShowCopyDialog, OnShowErrorMessageEvent and
        ''' the deferred cache deletion in CopyView_Loaded all dereference it, so they need that
        ''' constructor.
        ''' </summary>
        Private _presenter As IPartControl
        ''' <summary>
        ''' Stays Nothing until ShowCopyDialog creates it, and OnCloseCopyDialogEvent checks for
        ''' that.
        ''' </summary>
        Private _lightBox As ConfigurationLightBox2

#End Region

#Region "Constructors"


        ''' <summary>
        ''' Only loads the XAML. No presenter or view model is attached, so ViewModel stays Nothing.
        ''' </summary>
        Public Sub New()

            ' This call is required by the designer.
            InitializeComponent()

        End Sub

        ''' <summary>
        ''' Steps run in order: build the view model, derive the writable key fields, decide whether
        ''' the keys share a data class, add the controls, call Initialize, and only then set
        ''' ViewModel so the event handlers attach to the finished model.
        ''' </summary>
        Public Sub New(metadata As RealTimeData.Common.DataPart, presenter As IPartControl, data As Core.Data.DataContainer, dataFields As DialogDataFields)

            ' This call is required by the designer.
            InitializeComponent()

            _presenter = presenter

            Dim copyViewModel = New DataRecordCopyViewModel(metadata, presenter, data, dataFields)

            'dont copy keys
            Dim key1To = New RealTimeData.Common.DataPartField(CType(copyViewModel.PrimaryKeyField1, Core.Data.DataContainer).Clone)
            ' The clone becomes a mandatory, editable, tab-stoppable write field, so the user must
            ' enter a new key for the copy. It is hidden-by-user instead of shown when
            ' IsKey1Visible is False.
            key1To.IsReadOnly = False
            key1To.IsMandatory = True
            key1To.IsDisabled = False
            key1To.Visibility = If(copyViewModel.IsKey1Visible, RealTimeData.Common.Enumerations.Visibility.Shown, RealTimeData.Common.Enumerations.Visibility.HiddenByUser)
            key1To.Usage = RealTimeData.Common.Enumerations.FieldUsage.Write
            ' Clears any function name carried over from the source key field.
            key1To.FunctionName = ""
            key1To.IsTabStop = True

            ' Without a data class, the key field gets no key-generation function.
            If Not key1To.DataClass Is Nothing Then
                ' When the data class key value matches this fixed identifier (case-insensitive),
                ' the view model's PrimaryDataClass1 replaces it. The search and function changes
                ' below then apply to that object.
                If CType(key1To.DataClass, Core.Data.DataContainer).KeyValue.Equals("clsKundeLieferant.Sage.System", StringComparison.OrdinalIgnoreCase) Then
                    key1To.DataClass = copyViewModel.PrimaryDataClass1
                End If
                ' All three search-part identifiers are emptied, so the target key's data class
                ' has no search part configured.
                key1To.DataClass.DataSearchPartName = ""
                key1To.DataClass.DataSearchPartPackageId = ""
                key1To.DataClass.DataSearchPartPartnerId = ""
                ' A new FunctionSet discards existing functions, leaving GenerateNewKey as the
                ' only one, at order position 1 and active in new lines.
                key1To.DataClass.FunctionSet = New RealTimeData.Common.FunctionSet
                Dim generateNewKeyFunction = New RealTimeData.Common.[Function]
                ' The title comes from the GenerateNewKeyFormat resource, filled with the key
                ' field's own title.
                generateNewKeyFunction.Title = My.Resources.GenerateNewKeyFormat(key1To.Title)
                generateNewKeyFunction.Name = "GenerateNewKey"
                generateNewKeyFunction.IsActiveInNewLines = True
                generateNewKeyFunction.OrderPosition = 1
                generateNewKeyFunction.FunctionCall = New RealTimeData.Common.FunctionCall
                key1To.DataClass.FunctionSet.Functions.Add(generateNewKeyFunction)
            End If

            ' Stays Nothing when there is no second primary key field. It is then passed as
            ' Nothing to DataClassControl.
            Dim key2To As RealTimeData.Common.DataPartField = Nothing

            ' Same preparation as key 1, but without the replacement of the data class by its key
            ' value.
            If Not copyViewModel.PrimaryKeyField2 Is Nothing Then
                key2To = New RealTimeData.Common.DataPartField(CType(copyViewModel.PrimaryKeyField2, Core.Data.DataContainer).Clone)
                key2To.IsReadOnly = False
                key2To.IsMandatory = True
                key2To.IsDisabled = False
                key2To.Visibility = If(copyViewModel.IsKey2Visible, RealTimeData.Common.Enumerations.Visibility.Shown, RealTimeData.Common.Enumerations.Visibility.HiddenByUser)
                key2To.Usage = RealTimeData.Common.Enumerations.FieldUsage.Write
                key2To.FunctionName = ""
                key2To.IsTabStop = True

                If Not key2To.DataClass Is Nothing Then
                    key2To.DataClass.DataSearchPartName = ""
                    key2To.DataClass.DataSearchPartPackageId = ""
                    key2To.DataClass.DataSearchPartPartnerId = ""
                    key2To.DataClass.FunctionSet = New RealTimeData.Common.FunctionSet
                    Dim generateNewKeyFunction = New RealTimeData.Common.[Function]
                    generateNewKeyFunction.Title = My.Resources.GenerateNewKeyFormat(key2To.Title)
                    generateNewKeyFunction.Name = "GenerateNewKey"
                    generateNewKeyFunction.IsActiveInNewLines = True
                    generateNewKeyFunction.OrderPosition = 1
                    generateNewKeyFunction.FunctionCall = New RealTimeData.Common.FunctionCall
                    key2To.DataClass.FunctionSet.Functions.Add(generateNewKeyFunction)
                End If
            End If

            ' True only when both original key fields have data classes and their Name, PartnerId
            ' and PackageId concatenations differ. For example, equal names with different
            ' PackageIds count as different.
            Dim differentKeyDataClass = False
            ' Compares the view model's original key fields, not key1To and key2To, so the class
            ' replacement above does not affect this check.
            If Not copyViewModel.PrimaryKeyField2 Is Nothing AndAlso Not copyViewModel.PrimaryKeyField2.DataClass Is Nothing AndAlso Not copyViewModel.PrimaryKeyField1.DataClass Is Nothing Then
                ' The casts expect each data class to be a PackageBase; another type throws
                ' InvalidCastException.
                Dim key1SageName = copyViewModel.PrimaryKeyField1.DataClass.Name & CType(copyViewModel.PrimaryKeyField1.DataClass, RealTimeData.Common.PackageBase).PartnerId & CType(copyViewModel.PrimaryKeyField1.DataClass, RealTimeData.Common.PackageBase).PackageId
                Dim key2SageName = copyViewModel.PrimaryKeyField2.DataClass.Name & CType(copyViewModel.PrimaryKeyField2.DataClass, RealTimeData.Common.PackageBase).PartnerId & CType(copyViewModel.PrimaryKeyField2.DataClass, RealTimeData.Common.PackageBase).PackageId

                If key1SageName <> key2SageName Then
                    differentKeyDataClass = True
                End If
            End If

            ' With separate data classes, DataClass1To holds only key1To. With a shared class, one
            ' control edits key1To and key2To together as its two fields.
            If copyViewModel.IsKey1Visible Then
                If differentKeyDataClass Then
                    copyViewModel.DataClass1To = New DataClassControl(presenter, key1To, Nothing, RealTimeData.Common.Enumerations.FieldUsage.Write, "", True, Nothing, True)
                Else
                    copyViewModel.DataClass1To = New DataClassControl(presenter, key1To, key2To, RealTimeData.Common.Enumerations.FieldUsage.Write, "", True, Nothing, True)
                End If

                ' Requests initial focus for the first key control.
                copyViewModel.DataClass1To.ViewModel.HasFirstFocus = True
                DataClass1Panel.Children.Add(copyViewModel.DataClass1To)
            End If

            ' A second control is built only when key 2 is visible and the classes differ. With a
            ' shared class, key 2 lives inside DataClass1To and DataClass2To stays Nothing. When
            ' both controls exist, both request first focus.
            If copyViewModel.IsKey2Visible Then
                If differentKeyDataClass Then
                    copyViewModel.DataClass2To = New DataClassControl(presenter, key2To, Nothing, RealTimeData.Common.Enumerations.FieldUsage.Write, "", True, Nothing, True)

                    copyViewModel.DataClass2To.ViewModel.HasFirstFocus = True
                    DataClass2Panel.Children.Add(copyViewModel.DataClass2To)
                End If
            End If

            ' Runs after DataClass1To and DataClass2To have been assigned.
            copyViewModel.Initialize()

            ' The setter stores the model as DataContext and subscribes its events.
            Me.ViewModel = copyViewModel

        End Sub

#End Region

#Region "Properties"

        Public Property ViewModel() As DataRecordCopyViewModel
            Get
                ' Returns Nothing when no DataContext is set. A DataContext of another type throws
                ' InvalidCastException.
                Return CType(DataContext, DataRecordCopyViewModel)
            End Get
            Set(value As DataRecordCopyViewModel)

                DataContext = value

                ' Handlers are attached only for a non-Nothing value. Each assignment adds
                ' handlers, and none are removed here.
                If Not DataContext Is Nothing Then
                    AddHandler value.CloseCopyDialogEvent, AddressOf OnCloseCopyDialogEvent
                    AddHandler value.ShowErrorMessageEvent, AddressOf OnShowErrorMessageEvent
                End If

            End Set
        End Property

#End Region

#Region "Methods"

        ''' <summary>
        ''' Needs the parameterized constructor, because the title reads ViewModel.DataRecordTitle
        ''' and the window uses _presenter.Host. The title is the record title followed by the
        ''' lower-cased Copy resource.
        ''' </summary>
        Public Sub ShowCopyDialog()
            'The data record title is set in the dataBinding in the view

            _lightBox = New ConfigurationLightBox2(_presenter.Host.AppInfo, Me, ViewModel.DataRecordTitle & " " & My.Resources.Copy.ToLower, Nothing, True, RealTimeData.Common.Enumerations.MessageType.Information, True)

            ' WindowInteropHelper sets a native owner handle, tying the modal lightbox to the host
            ' form instead of a WPF owner window.
            Dim lightboxHelper = New Windows.Interop.WindowInteropHelper(CType(_lightBox, Window))

            ' A handle equal to Nothing (the default value) is skipped, leaving the lightbox
            ' without an owner.
            If Not _presenter.Host.AccessFormHandle = Nothing Then
                lightboxHelper.Owner = New IntPtr(_presenter.Host.AccessFormHandle)
            End If

            ' Blocks until the lightbox closes, for example through OnCloseCopyDialogEvent.
            _lightBox.ShowDialog()

        End Sub
#End Region

#Region "Event Handler"

        ''' <summary>
        ''' Raised by the view model. It does nothing if the dialog was never shown.
        ''' </summary>
        Private Sub OnCloseCopyDialogEvent()

            If Not _lightBox Is Nothing Then
                _lightBox.Close()
            End If

        End Sub

        ''' <summary>
        ''' Passes the view model's message to the presenter's error display for the host, with True
        ''' as the third argument.
        ''' </summary>
        Private Sub OnShowErrorMessageEvent(message As String)

            _presenter.ErrorMessage(_presenter.Host, message, True)

        End Sub

        ''' <summary>
        ''' When key 1 is hidden, focus starts on MatchcodeField1 instead of a key control.
        ''' </summary>
        Public Sub CopyView_Loaded() Handles Me.Loaded

            If (TryCast(DataContext, DataRecordCopyViewModel)).IsKey1Visible = False Then MatchcodeField1.Focus()

            'due to custom resources fields can be non readonly but contain a default value,
            'the validation is triggered on load and the fields throw an error that is drawn upward
            'to the dataclass and the view, causing the copy dialog to display an incorrect error message.
            'therefore we need to delay the error checking until the rest of the view has loaded. But then
            'the dialog is shown  a moment too late, causing a flicker. As a workaound we call BeginInvoke
            'to delay the default value validation until the view is shown.
            Dispatcher.BeginInvoke(New Action(Sub()
                                                  ' Receives the output text of both cache deletions.
                                                  ' The same variable is reused for DataClass2To.
                                                  Dim message As String = String.Empty

                                                  ' Field1 gets its default only when DefaultValue is
                                                  ' non-empty and the current value is empty. For
                                                  ' example, DefaultValue "1000" with ValueInvariant
                                                  ' "" first deletes cached record "1000", then sets
                                                  ' the value to "1000". A non-empty value is left
                                                  ' untouched.
                                                  If Not ViewModel.DataClass1To Is Nothing Then
                                                      If Not String.IsNullOrEmpty(CType(ViewModel.DataClass1To.ViewModel.Field1, DataFieldFromToViewModel).DefaultValue) _
                                                              AndAlso String.IsNullOrEmpty(ViewModel.DataClass1To.ViewModel.Field1.ValueInvariant) Then
                                                          'Delete the record that was generated when the matchcode field triggered the key generation.
                                                          Controls.DataClassHelper.DoDataClassDeleteFromCache(_presenter, ViewModel.DataClass1To.ViewModel.DataClass, (CType(ViewModel.DataClass1To.ViewModel.Field1, DataFieldFromToViewModel).DefaultValue), message)

                                                          'Set key value, and clear any error messages possiably generated when default values are applied during initialization
                                                          With ViewModel.DataClass1To.ViewModel.Field1
                                                              ' Autocomplete is switched off just for the
                                                              ' assignment and restored right after.
                                                              .IsAutocompletePossible = False
                                                              .ValueInvariant = .DefaultValue
                                                              .IsAutocompletePossible = True

                                                              ' Clears the pending message, then sets the same
                                                              ' text again with the same details, so the error is
                                                              ' raised anew for the data class field.
                                                              If Not String.IsNullOrEmpty(.ErrorMessageAsync) Then
                                                                  Dim msg = .ErrorMessageAsync
                                                                  'remove faulty ErrorMessage from field - otherwise Dataclass-Field is not marked as invalid on dataccess
                                                                  .SetErrorMessageAsync("", .ErrorDetails)
                                                                  .SetErrorMessageAsync(msg, .ErrorDetails)
                                                              End If
                                                          End With
                                                      End If

                                                      ' The second field only receives its default value.
                                                      ' No cache deletion or error refresh happens for it.
                                                      If Not ViewModel.DataClass1To.ViewModel.Field2 Is Nothing Then
                                                          If Not String.IsNullOrEmpty(CType(ViewModel.DataClass1To.ViewModel.Field2, DataFieldFromToViewModel).DefaultValue) _
                                                                  AndAlso String.IsNullOrEmpty(ViewModel.DataClass1To.ViewModel.Field2.ValueInvariant) Then
                                                              ViewModel.DataClass1To.ViewModel.Field2.ValueInvariant = (CType(ViewModel.DataClass1To.ViewModel.Field2, DataFieldFromToViewModel).DefaultValue)
                                                          End If
                                                      End If
                                                  End If

                                                  ' Unlike the DataClass1To branch, this one also
                                                  ' checks that Field1 exists before reading its
                                                  ' default.
                                                  If Not ViewModel.DataClass2To Is Nothing Then
                                                      If Not ViewModel.DataClass2To.ViewModel.Field1 Is Nothing _
                                                              AndAlso Not String.IsNullOrEmpty(CType(ViewModel.DataClass2To.ViewModel.Field1, DataFieldFromToViewModel).DefaultValue) _
                                                              AndAlso String.IsNullOrEmpty(ViewModel.DataClass2To.ViewModel.Field1.ValueInvariant) Then
                                                          'Delete the record that was generated when the matchcode field triggered the key generation.
                                                          Controls.DataClassHelper.DoDataClassDeleteFromCache(_presenter, ViewModel.DataClass2To.ViewModel.DataClass, CType(ViewModel.DataClass2To.ViewModel.Field1, DataFieldFromToViewModel).DefaultValue, message)

                                                          'Set key value, and clear any error messages possiably generated when default values are applied during initialization
                                                          With ViewModel.DataClass2To.ViewModel.Field1
                                                              .IsAutocompletePossible = False
                                                              ' Same default-value assignment as for DataClass1To,
                                                              ' again with autocomplete switched off around it.
                                                              .ValueInvariant = CType(ViewModel.DataClass2To.ViewModel.Field1, DataFieldFromToViewModel).DefaultValue
                                                              .IsAutocompletePossible = True

                                                              If Not String.IsNullOrEmpty(.ErrorMessageAsync) Then
                                                                  Dim msg = .ErrorMessageAsync
                                                                  'remove faulty ErrorMessage from field - otherwise Dataclass-Field is not marked as invalid on dataccess
                                                                  .SetErrorMessageAsync("", .ErrorDetails)
                                                                  .SetErrorMessageAsync(msg, .ErrorDetails)
                                                              End If
                                                          End With
                                                      End If

                                                      ' As with DataClass1To, Field2 gets only its default
                                                      ' value when it is empty.
                                                      If Not ViewModel.DataClass2To.ViewModel.Field2 Is Nothing Then
                                                          If Not String.IsNullOrEmpty(CType(ViewModel.DataClass2To.ViewModel.Field2, DataFieldFromToViewModel).DefaultValue) _
                                                                  AndAlso String.IsNullOrEmpty(ViewModel.DataClass2To.ViewModel.Field2.ValueInvariant) Then
                                                              ViewModel.DataClass2To.ViewModel.Field2.ValueInvariant = CType(ViewModel.DataClass2To.ViewModel.Field2, DataFieldFromToViewModel).DefaultValue
                                                          End If
                                                      End If
                                                  End If
                                              End Sub), Windows.Threading.DispatcherPriority.Input)
        End Sub

        ''' <summary>
        ''' PreviewKeyDown tunnels, so this runs before child controls see the key. All keys other
        ''' than Return pass through unchanged.
        ''' </summary>
        Public Sub LightBox_PreviewKeyDown(sender As Object, e As KeyEventArgs) Handles Me.PreviewKeyDown
            If e.Key <> Key.Return Then Exit Sub
            'Change checkbox value
            If TypeOf e.OriginalSource Is CheckEditBox Then
                ' IsChecked is a nullable Boolean. Not maps True to False and False to True, but
                ' leaves Nothing (indeterminate) as Nothing.
                CType(e.OriginalSource, CheckEditBox).IsChecked = Not CType(e.OriginalSource, CheckEditBox).IsChecked
                e.Handled = True
            End If

            ' Any Return not coming from a Button is marked handled, so only buttons act on Enter.
            ' The check box case above is already handled.
            If TypeOf e.OriginalSource IsNot System.Windows.Controls.Button Then
                If Not e.Handled Then
                    e.Handled = True
                End If
            End If
        End Sub

        ''' <summary>
        ''' Finds the DataGrid, if any, that contains the clicked element.
        ''' </summary>
        Private Sub UserControl_PreviewMouseDown(sender As Object, e As MouseButtonEventArgs) Handles Me.PreviewMouseDown
            'WV-4455 Close failures Popup if mouse button down from outside the data grid
            Dim parentGrid = Tools.UIHelper.TryFindParent(Of DataGrid)(CType(e.OriginalSource, DependencyObject))

            ' Closes the popup when the click is outside any DataGrid, or in a grid other than
            ' FailuresDataGrid while this control itself has focus. Clicks inside FailuresDataGrid
            ' keep it open.
            If parentGrid Is Nothing OrElse (parentGrid.Name <> "FailuresDataGrid" AndAlso Me.IsFocused) Then
                ViewModel.OpenFailurePopup = False
            End If
        End Sub

        ''' <summary>
        ''' Handles MouseLeave despite its name. The popup closes when the element under the mouse
        ''' has no AdornerDecorator ancestor.
        ''' </summary>
        Private Sub UserControl_LostMouseFocus(sender As Object, e As MouseEventArgs) Handles Me.MouseLeave
            'WV-4455 Close failures Popup
            Dim tadorner = Tools.UIHelper.TryFindParent(Of Documents.AdornerDecorator)(CType(e.MouseDevice.DirectlyOver, DependencyObject))

            If tadorner Is Nothing Then
                ViewModel.OpenFailurePopup = False
            End If
        End Sub

#End Region

        ''' <summary>
        ''' The lightbox displays this control directly.
        ''' </summary>
        Public ReadOnly Property Content As Windows.UIElement Implements LightBox.ILightboxContent.Content
            Get
                Return Me
            End Get
        End Property

        ''' <summary>
        ''' Both events implement ILightboxContent; this class contains no RaiseEvent for them.
        ''' </summary>
        Public Event CloseLightboxEvent As LightBox.ILightboxContent.CloseLightboxEventEventHandler Implements LightBox.ILightboxContent.CloseLightboxEvent

        Public Event CloseLightboxIfValidEvent As LightBox.ILightboxContent.CloseLightboxIfValidEventEventHandler Implements LightBox.ILightboxContent.CloseLightboxIfValidEvent

        ''' <summary>
        ''' Always returns True, so this view never blocks the lightbox from closing.
        ''' </summary>
        Public Function CanClose() As Boolean Implements LightBox.ILightboxContent.CanClose

            Return True

        End Function

    End Class

End Namespace
