' View model for a rich-text data field that extends the text box view model with editor layout
' values and a ValueObject setter that understands formatted text. Each write to ValueObject is
' filtered twice. IsValueModified loads the current value into a hidden RichEditControl and
' compares its regenerated RTF or cleaned HTML with the incoming string. IsValueEmpty then loads
' the incoming value to check whether it has any visible text. Both helpers run on the application
' dispatcher and use one comparison control per instance, which is also cached process-wide
' through a weak reference. Built with a template, the view model uses a compact layout without
' scrollbars.
Imports System.ComponentModel
Imports System.Windows
Imports DevExpress.Xpf.RichEdit
Imports Renlarex.Core.Data
Imports Renlarex.[Shared].ControlCenter.Controller.PartControls
Imports Renlarex.[Shared].RealTimeData.Common

Namespace [Shared].Controls

Friend Class DataFieldRtfBoxViewModel
    Inherits DataFieldTextBoxViewModel

    ''' <summary>
    ''' Weakly held editor shared across instances, so a new comparison control is created only when
    ''' none exists yet or the previous one has been collected.
    ''' </summary>
    Private Shared _sharedCompareRtfControl As WeakReference(Of RichEditControl)
    ''' <summary>
    ''' Strong per-instance reference that keeps the shared comparison control alive for as long as
    ''' this view model lives.
    ''' </summary>
    Private _compareRtfControl As RichEditControl

    Private _template As MultiDataEditPartTemplate
    ''' <summary>
    ''' Number of template fields whose Visibility is Visible. It is computed once in _New, and
    ''' ButtonPositionLeft compares it to 1.
    ''' </summary>
    Private _visibleTemplateFields As Integer

#Region "constructor"

    Public Sub New(metadataField As DataPartField, parentViewModel As PartViewModelBase)
        MyBase.New(metadataField, parentViewModel) 'nur inits aufrufen
        _New(metadataField)
    End Sub

    Public Sub New(metadataField As DataPartField, defaultValue As String, parentViewModel As PartViewModelBase)
        MyBase.New(metadataField, defaultValue, parentViewModel) 'nur inits aufrufen
        _New(metadataField)
    End Sub

    ''' <summary>
    ''' Only this overload sets _template. It does so before calling _New, so the layout values and
    ''' the field count take the template into account.
    ''' </summary>
    Public Sub New(metadataField As DataPartField, template As MultiDataEditPartTemplate, parentViewModel As PartViewModelBase)
        MyBase.New(metadataField, parentViewModel) 'nur inits aufrufen
        _template = template
        _New(metadataField)
    End Sub

    ''' <summary>
    ''' Common setup that each overload runs after the base constructor. Without a template, the
    ''' function button is hidden and both scrollbars are shown. With a template, the button is
    ''' visible and both scrollbars are collapsed.
    ''' </summary>
    Private Sub _New(metadataField As DataPartField)

        _compareRtfControl = Nothing


        FunctionButtonVisibility = If(_template Is Nothing, System.Windows.Visibility.Hidden, System.Windows.Visibility.Visible)
        HorizontalScrollbarVisibility = If(_template Is Nothing, System.Windows.Visibility.Visible, System.Windows.Visibility.Collapsed)
        VerticalScrollbarVisibility = If(_template Is Nothing, System.Windows.Visibility.Visible, System.Windows.Visibility.Collapsed)

        ' For a template with three fields of which two are Visible, the count is 2, so
        ' ButtonPositionLeft is False and MinHeight falls through to LineHeight.
        _visibleTemplateFields = 0
        If _template IsNot Nothing Then
            For Each templateField As MultiDataEditPartField In _template.Fields
                If templateField.Visibility = Enumerations.Visibility.Visible Then
                    _visibleTemplateFields += 1
                End If
            Next
        End If
    End Sub

#End Region

    Public ReadOnly Property ButtonPositionLeft() As Boolean
        Get
            If _template Is Nothing Then
                Return False
            End If
            ' wenn nur ein Controll (nicht fixed) im template aktiv ist, dann immer eine Button
            ' daneben platzieren. Die FunctionButtonVisibility wird anhand der linkValueFieldId 
            ' ermittelt
            Return _visibleTemplateFields = 1
        End Get
    End Property

    Public ReadOnly Property IsTemplate() As Boolean
        Get
            Return _template IsNot Nothing
        End Get
    End Property

    Private _horizontalScrollbarVisibility As System.Windows.Visibility
    Public Property HorizontalScrollbarVisibility() As System.Windows.Visibility
        Get
            Return _horizontalScrollbarVisibility
        End Get
        Set(value As System.Windows.Visibility)
            SetValue(_horizontalScrollbarVisibility, value, "HorizontalScrollbarVisibility")
        End Set
    End Property

    Private _verticalScrollbarVisibility As System.Windows.Visibility
    Public Property VerticalScrollbarVisibility() As System.Windows.Visibility
        Get
            Return _verticalScrollbarVisibility
        End Get
        Set(value As System.Windows.Visibility)
            SetValue(_verticalScrollbarVisibility, value, "VerticalScrollbarVisibility")
        End Set
    End Property

    ''' <summary>
    ''' Without a template the height is unbounded (Integer.MaxValue). With a template it is capped
    ''' at RichtextEditHelper.MaxHeight.
    ''' </summary>
    Public ReadOnly Property MaxHeight As Integer
        Get
            If _template Is Nothing Then
                Return Integer.MaxValue
            Else
                Return RichtextEditHelper.MaxHeight
            End If
        End Get
    End Property

    ''' <summary>
    ''' Checked in order: a single visible template field gives 0, any other template gives
    ''' LineHeight, and no template gives GridDefaultHeight.
    ''' </summary>
    Public ReadOnly Property MinHeight As Double
        Get
            ' alternativ kann MaxLength = "20" als guess verwendet werden???
            If ButtonPositionLeft Then
                Return 0
            End If


            If _template IsNot Nothing Then
                Return LineHeight
            End If

            Return GridDefaultHeight
        End Get
    End Property


    ''' <summary>
    ''' RichTextBox Hack, damit die SourceUpdated Property die gleiche im ViewModel ist wie bei
    ''' TextBox oder RadDatePicker
    ''' </summary>
    Public Overrides Property ValueObject() As Object
        Get
            Return MyBase.ValueObject
        End Get
        Set(newValue As Object)
            ' The base value is replaced only when the comparison reports a change. A value that
            ' equals the control's normalized form of the stored value therefore leaves it
            ' untouched. A changed value with no visible text is stored as String.Empty instead of
            ' the markup.
            If IsValueModified(newValue, MyBase.ValueObject) Then
                If IsValueEmpty(newValue) Then
                    MyBase.ValueObject = String.Empty
                Else
                    MyBase.ValueObject = newValue
                End If
            End If
        End Set
    End Property

    Private _contentHtml As String
    Public Property ContentHtml() As String
        Get
            Return _contentHtml
        End Get
        Set(value As String)
            SetValue(_contentHtml, value, "ContentHtml")
        End Set
    End Property

    Public ReadOnly Property IsFormattedAsHTML() As Boolean
        Get
            ' Returns False when metadata is missing or the field is RTF or plain text.
            Return _metadataField IsNot Nothing AndAlso _metadataField.IsFormattedText = Enumerations.FormattedTextEnum.ContentHtml
        End Get
    End Property

    ''' <summary>
    ''' Returns False when metadata is missing or the field is plain text. Otherwise the new value
    ''' is loaded into the comparison control as RTF or HTML, depending on the field format. It
    ''' counts as empty when the document's plain text is empty after trimming, for example markup
    ''' holding only spaces and formatting.
    ''' </summary>
    Private Function IsValueEmpty(newValue As Object) As Boolean
        Dim modified As Boolean = False
        If _metadataField IsNot Nothing AndAlso _metadataField.IsFormattedText > Enumerations.FormattedTextEnum.PlainText Then
            ' Reuses this instance's control, then the shared one if it is still alive, and
            ' otherwise creates a new control and publishes it through the weak reference.
            modified = ExecuteOnSTAThread(Function()
                                              If _compareRtfControl Is Nothing Then
                                                  If _sharedCompareRtfControl Is Nothing OrElse Not _sharedCompareRtfControl.TryGetTarget(_compareRtfControl) Then
                                                      _compareRtfControl = New RichEditControl()
                                                      _sharedCompareRtfControl = New WeakReference(Of RichEditControl)(_compareRtfControl)
                                                  End If
                                              End If
                                              ' einlesen der bestehenden formatierungsart ( html      
                                              If _metadataField.IsFormattedText = Enumerations.FormattedTextEnum.ContentRtf Then
                                                  _compareRtfControl.RtfText = CStr(newValue)
                                              ElseIf _metadataField.IsFormattedText = Enumerations.FormattedTextEnum.ContentHtml Then
                                                  _compareRtfControl.HtmlText = CStr(newValue)
                                              End If
                                              ' vergleich vom Rtf Wert (programmseitig --> klasse) vs. Html Wert (xml, db)
                                              Return String.IsNullOrEmpty(_compareRtfControl.Text.Trim())
                                          End Function)
        End If
        Return modified
    End Function

    ''' <summary>
    ''' Html Wert hat sich geändert
    ''' </summary>
    ''' <param name="newValue">xml, db</param>
    ''' <param name="oldValue">from modified</param>
    Private Function IsValueModified(newValue As Object, oldValue As Object) As Boolean
        ' Returns False when metadata is missing or the field is plain text. Only the old value is
        ' loaded into the control; the new value is compared as the raw string it arrived as.
        Dim modified As Boolean = False
        If _metadataField IsNot Nothing AndAlso _metadataField.IsFormattedText > Enumerations.FormattedTextEnum.PlainText Then
            modified = ExecuteOnSTAThread(Function()
                                              If _compareRtfControl Is Nothing Then
                                                  If _sharedCompareRtfControl Is Nothing OrElse Not _sharedCompareRtfControl.TryGetTarget(_compareRtfControl) Then
                                                      _compareRtfControl = New RichEditControl()
                                                      _sharedCompareRtfControl = New WeakReference(Of RichEditControl)(_compareRtfControl)
                                                  End If
                                              End If
                                              ' einlesen der bestehenden formatierungsart ( html      
                                              If _metadataField.IsFormattedText = Enumerations.FormattedTextEnum.ContentRtf Then
                                                  ' The old RTF is round-tripped through the control,
                                                  ' so the comparison uses the control's regenerated
                                                  ' RTF rather than the stored text.
                                                  _compareRtfControl.RtfText = CStr(oldValue)
                                                  Return _compareRtfControl.RtfText <> CStr(newValue)
                                              ElseIf _metadataField.IsFormattedText = Enumerations.FormattedTextEnum.ContentHtml Then
                                                  ' For HTML the default font is applied before
                                                  ' extracting cleaned HTML, so the old side is
                                                  ' normalized the same way the helper normalizes
                                                  ' editor output.
                                                  _compareRtfControl.HtmlText = CStr(oldValue)
                                                  RichtextEditHelper.SetDocumentDefaultFont(_compareRtfControl, True)
                                                  Return RichtextEditHelper.GetCleanHtmlTextContent(_compareRtfControl) <> CStr(newValue)
                                              End If
                                              ' Any other formatted-text kind above PlainText
                                              ' counts as unmodified, so ValueObject leaves the
                                              ' base value unchanged.
                                              Return False
                                          End Function)
        End If
        Return modified
    End Function

    ''' <summary>
    ''' Runs the function synchronously through Application.Current.Dispatcher, so the
    ''' RichEditControl is created and used on the thread that owns the dispatcher. A call made on
    ''' that thread runs inline. Throws ArgumentNullException when there is no WPF Application, for
    ''' example outside a running UI.
    ''' </summary>
    Private Function ExecuteOnSTAThread(Of T)(ac As Func(Of T)) As T
        If Application.Current Is Nothing Then
            Throw New ArgumentNullException("Application.Current")
        End If

        Return Application.Current.Dispatcher.Invoke(ac)
    End Function
End Class

End Namespace
