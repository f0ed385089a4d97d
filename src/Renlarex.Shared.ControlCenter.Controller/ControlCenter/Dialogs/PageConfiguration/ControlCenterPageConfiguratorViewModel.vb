' Holds the five page titles and the dimming flag that the configuration view binds to. Values are
' read once from HostSettings by Initialize, guarded by the base class's IsInitialized flag. Every
' setter raises a change notification under a constant name, and Validate maps those same names to
' an error message when a title is empty.
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.Presentation.Infrastructure

Namespace ControlCenter.Dialogs.PageConfiguration

''' <summary>
''' Dialog ViewModel
''' </summary>
Friend Class ControlCenterPageConfiguratorViewModel
	Inherits ViewModelBase

#Region "Members"

	'Settings

	Private Const _namePage1 As String = "Page1"
	''' <summary>
	''' These constants equal the property names; they are passed to OnPropertyChanged and matched
	''' in Validate, so renaming a property means changing its constant too.
	''' </summary>
	Private Const _namePage2 As String = "Page2"
	Private Const _namePage3 As String = "Page3"
	Private Const _namePage4 As String = "Page4"
    Private Const _namePage5 As String = "Page5"
    Private Const _nameUseDimming As String = "UseDimming"

	Private _page1 As String = String.Empty
	Private _page2 As String = String.Empty
	Private _page3 As String = String.Empty
	Private _page4 As String = String.Empty
    Private _page5 As String = String.Empty
    ''' <summary>
    ''' Titles start empty, which Validate rejects, and dimming starts as True until settings are
    ''' read.
    ''' </summary>
    Private _useDimming As Boolean = True

#End Region

#Region "Construction"

	Public Sub New()
	End Sub

	Public Sub New(ByVal settings As HostSettings)
		Me.New()
		Initialize(settings)
	End Sub

	''' <summary>
	''' Initialisiert dieses ViewModel
	''' </summary>
	''' <param name="settings">Ist kein Projekt aktiv (null), findet keine Initialisierung statt.</param>
	Public Sub Initialize(ByVal settings As HostSettings)
		' Null settings or a null page list leave the defaults and IsInitialized unset, so a later
		' call can still initialize.
		If settings Is Nothing Then
			Return
		End If

		If settings.Pages Is Nothing Then
			Return
		End If

		' After the first successful run, further calls change nothing.
		If Not IsInitialized Then
			' With fewer than five pages the titles stay empty, yet UseDimming is still read;
			' three pages gives five empty titles plus the stored dimming flag.
			If settings.Pages.Count >= 5 Then
				Page1 = settings.Pages.GetItemEx(1).Title
				Page2 = settings.Pages.GetItemEx(2).Title
				Page3 = settings.Pages.GetItemEx(3).Title
				Page4 = settings.Pages.GetItemEx(4).Title
                Page5 = settings.Pages.GetItemEx(5).Title
            End If

            UseDimming = settings.UseDimming

			IsInitialized = True
		End If
	End Sub

#End Region

#Region "Public Properties"

	Public Property Page1() As String
		Get
			Return _page1
		End Get
		Set(ByVal value As String)
			_page1 = value
			' Notification is raised even when the value is unchanged.
			OnPropertyChanged(_namePage1)
		End Set
	End Property

	Public Property Page2() As String
		Get
			Return _page2
		End Get
		Set(ByVal value As String)
			_page2 = value
			OnPropertyChanged(_namePage2)
		End Set
	End Property

	Public Property Page3() As String
		Get
			Return _page3
		End Get
		Set(ByVal value As String)
			_page3 = value
			OnPropertyChanged(_namePage3)
		End Set
	End Property

	Public Property Page4() As String
		Get
			Return _page4
		End Get
		Set(ByVal value As String)
			_page4 = value
			OnPropertyChanged(_namePage4)
		End Set
	End Property

    Public Property Page5() As String
        Get
            Return _page5
        End Get
        Set(ByVal value As String)
            _page5 = value
            OnPropertyChanged(_namePage5)
        End Set
    End Property

    Public Property UseDimming() As Boolean
        Get
            Return _useDimming
        End Get
        Set(ByVal value As Boolean)
            _useDimming = value
            OnPropertyChanged(_nameUseDimming)
        End Set
    End Property

#End Region

#Region "Validation"

	''' <summary>
	''' Only the five title names are checked; UseDimming and any other name yield Nothing, meaning
	''' no error. A title of just spaces is not empty and passes.
	''' </summary>
	Protected Overrides Function Validate(ByVal propertyName As String) As String
		Dim isInvalid As Boolean = False

		Select Case propertyName
			Case _namePage1
				isInvalid = String.IsNullOrEmpty(Page1)
			Case _namePage2
				isInvalid = String.IsNullOrEmpty(Page2)
			Case _namePage3
				isInvalid = String.IsNullOrEmpty(Page3)
			Case _namePage4
				isInvalid = String.IsNullOrEmpty(Page4)
            Case _namePage5
                isInvalid = String.IsNullOrEmpty(Page5)
        End Select

		If isInvalid Then
			Return My.Resources.PleaseEnterValidValue
		End If

		Return Nothing
	End Function

#End Region

End Class

End Namespace
