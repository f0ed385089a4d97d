Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.Presentation.Infrastructure

Namespace [Shared].Controls
   Friend Class AutoCompleteTextBoxViewModel
      Inherits ViewModelBase

      ''' <summary>
      ''' Determines how many columns are shown and how much space they taker. If you put a '/' into a lokator, that lokator is then used for a column; default are
      ''' 2 columns for KEYFIELD1 and MATCHCODE1.
      ''' </summary>
      Public Property ColumnCount As Integer
         Get
            Return Me._columnCount
         End Get
         Set(value As Integer)
            ' Unlike the position properties, this setter does not go through SetValue.
            Me._columnCount = value
         End Set
      End Property
      Private _columnCount As Integer

      ''' <summary>
      ''' Both are plain auto-properties. HasSuggestions and HasCompleteResult are worked out again
      ''' on every read.
      ''' </summary>
      Public Property Suggestions As List(Of KeyValuePair(Of String, TempLookUpEntry))
      Public Property CompleteResult As KeyValuePair(Of String, TempLookUpEntry)

#Region "Controls Position Properties"


      Private _visibility As Windows.Visibility
      Public Property MyVisibility As Windows.Visibility
         Get
            Return Me._visibility
         End Get
         Set(value As Windows.Visibility)
            SetValue(Me._visibility, value, "MyVisibility")
         End Set
      End Property

      ''' <summary>
      ''' Enabled by default. Visibility starts as Visible and IsTabStop as False, the type
      ''' defaults.
      ''' </summary>
      Private _isEnabled As Boolean = True
      Public Property IsEnabled As Boolean
         Get
            Return Me._isEnabled
         End Get
         Set(value As Boolean)
            SetValue(Me._isEnabled, value, "IsEnabled")
         End Set
      End Property

      Private _isTabStop As Boolean

      Public Property IsTabStop As Boolean
         Get
            Return _isTabStop
         End Get
         Set(value As Boolean)
            SetValue(_isTabStop, value, "IsTabStop")
         End Set
      End Property


#End Region

      ''' <summary>
      ''' Determines whether the TextBox has a complete entry or not.
      ''' </summary>
      ''' <value>Boolean as Value</value>
      Public ReadOnly Property HasCompleteResult As Boolean
         Get
            ' KeyValuePair is a structure whose default has Value Nothing, so an unset result
            ' reads as False.
            Return CompleteResult.Value IsNot Nothing
         End Get
      End Property

      ''' <summary>
      ''' Determines whether the drop down is supposed to open or not.
      ''' </summary>
      ''' <value>Boolean as Value</value>
      Public ReadOnly Property HasSuggestions As Boolean
         Get
            ' Nothing and an empty list both mean the drop-down stays closed.
            If Suggestions Is Nothing Then
               Return False
            End If
            Return Suggestions.Count > 0
         End Get

      End Property

      Friend Sub New()
         MyBase.New()
      End Sub

      ''' <summary>
      ''' Takes the recent list entries as the suggestions shown in the drop-down (none when the
      ''' list is Nothing).
      ''' </summary>
      Public Sub UpdateCollectionWithTempLookUp(entries As TempLookUpEntries)
         If entries Is Nothing Then
            Suggestions = Nothing
            Return
         End If
         ColumnCount = entries.ColumnCount
         Suggestions = entries.Suggestions
         CompleteResult = entries.CompleteResult
      End Sub


      ''' <summary>
      ''' Event to inform the View to set keyboard focus for the entered element.
      ''' </summary>
      ''' <remarks>At the moment getting the focus is NOT equal to getting keyboard focus itself, so that text entrys stay local, but the popup can be activated by pressing the
      ''' arrow key. This is important for navigational keys in association with key binding.</remarks>
      Public Event SetKeyboardFocus()

      ''' <summary>
      ''' Only raises the event; the view decides how focus is actually set.
      ''' </summary>
      Public Sub SetFocus()
         RaiseEvent SetKeyboardFocus()

      End Sub

   End Class
End Namespace
