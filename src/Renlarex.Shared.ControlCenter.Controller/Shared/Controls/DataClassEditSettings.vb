' Makes DataClassEdit usable wherever DevExpress creates editors from settings objects, such as
' grid columns. It also carries three extra settings for it: autocomplete character count,
' autocomplete delay and a query command. The shared constructor registers the editor/settings
' pair with the default EditorSettingsProvider once, before the type is first used. When
' DevExpress assigns these settings to an editor, AssignToEditCore copies the base combo box
' settings first and then the three extra values.
Imports System.Windows
Imports System.Windows.Input
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Editors.Helpers
Imports DevExpress.Xpf.Editors.Settings

Namespace [Shared].Controls
    Class DataClassEditSettings
        Inherits ComboBoxEditSettings

        ''' <summary>
        ''' Default comes from Constants.AutoCompleteThreshold, so an editor built without an
        ''' explicit value still gets that threshold.
        ''' </summary>
        Public Shared ReadOnly AutoCompleteCharsProperty As DependencyProperty = _
    DependencyProperty.Register("AutoCompleteChars", GetType(Integer), GetType(DataClassEditSettings), New FrameworkPropertyMetadata(Constants.AutoCompleteThreshold))

        Public Shared ReadOnly AutoCompleteDelayProperty As DependencyProperty = _
    DependencyProperty.Register("AutoCompleteDelay", GetType(Integer), GetType(DataClassEditSettings), New FrameworkPropertyMetadata(Constants.AutoCompleteDelayTime))

        Public Shared ReadOnly QueryAutoCompleteCommandProperty As DependencyProperty = _
     DependencyProperty.Register("QueryAutoCompleteCommand", GetType(ICommand), GetType(DataClassEditSettings), New FrameworkPropertyMetadata(Nothing))

        ''' <summary>
        ''' Runs once, before the first access to DataClassEditSettings, so the provider knows the
        ''' editor before any column or cell asks for it.
        ''' </summary>
        Shared Sub New()
            RegisterEditor()
        End Sub

        Friend Shared Sub RegisterEditor()
            ' Each factory lambda creates a fresh instance per call, so editors and settings are
            ' never shared between cells.
            EditorSettingsProvider.Default.RegisterUserEditor(GetType(DataClassEdit), GetType(DataClassEditSettings), Function() New DataClassEdit(), Function() New DataClassEditSettings())
        End Sub

        Public Property AutoCompleteChars As Integer
            Get
                Return CInt(GetValue(AutoCompleteCharsProperty))
            End Get
            Set(ByVal value As Integer)
                SetValue(AutoCompleteCharsProperty, value)
            End Set
        End Property
        Public Property AutoCompleteDelay As Integer
            Get
                Return CInt(GetValue(AutoCompleteDelayProperty))
            End Get
            Set(ByVal value As Integer)
                SetValue(AutoCompleteDelayProperty, value)
            End Set
        End Property
        Public Property QueryAutoCompleteCommand As ICommand
            Get
                Return CType(GetValue(QueryAutoCompleteCommandProperty), ICommand)
            End Get
            Set(ByVal value As ICommand)
                SetValue(QueryAutoCompleteCommandProperty, value)
            End Set
        End Property

        ''' <summary>
        ''' Editors that are not DataClassEdit get only the base combo box settings and return
        ''' early.
        ''' </summary>
        Protected Overrides Sub AssignToEditCore(ByVal edit As IBaseEdit)
            MyBase.AssignToEditCore(edit)

            Dim o As DataClassEdit = TryCast(edit, DataClassEdit)
            If o Is Nothing Then
                Return
            End If

            ' Each setter lambda is handed to SetValueFromSettings together with its dependency
            ' property, so the base class decides whether to apply it.
            SetValueFromSettings(AutoCompleteCharsProperty, Sub() o.AutoCompleteChars = Me.AutoCompleteChars)
            SetValueFromSettings(AutoCompleteDelayProperty, Sub() o.AutoCompleteDelay = Me.AutoCompleteDelay)
            SetValueFromSettings(QueryAutoCompleteCommandProperty, Sub() o.QueryAutoCompleteCommand = Me.QueryAutoCompleteCommand)
        End Sub

        ''' <summary>
        ''' Assigns through the ByRef target and returns the same value, letting an assignment be
        ''' used inside an expression.
        ''' </summary>
        Private Shared Function InlineAssignHelper(Of T)(ByRef target As T, ByVal value As T) As T
            target = value
            Return value
        End Function
    End Class
End Namespace
