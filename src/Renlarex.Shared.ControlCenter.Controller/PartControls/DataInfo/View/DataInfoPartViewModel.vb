' Holds the bindable state of a data-info part: a Read or Layout mode, a title, a records text and
' an observable list of field groups. Each setter stores its value and then raises a change
' notification under the property's name. Groups are built by AddGroup, which wraps each group's
' metadata in an item that refers back to this view model and then fills that item with fields.
' ResetGroups empties the list in place. The function and menu entry points inherited from the
' base return fixed results.
Imports System.Collections.ObjectModel
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataInfo.View
Imports Renlarex.Shared.ControlCenter.Controller.UserControls.Part
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.MacroInterpreter

Namespace PartControls.DataInfo.View

    Friend Class DataInfoPartViewModel
        Inherits PartViewModelBase

        Public Sub New(presenter As DataInfoPartControl)
            ' Hands the presenter to the base class and leaves the other three base arguments as
            ' Nothing.
            MyBase.New(presenter, Nothing, Nothing, Nothing)
            ' Creating the collection here lets AddGroup and ResetGroups use it without a null
            ' check.
            Groups = New ObservableCollection(Of DataInfoGroupItem)()
        End Sub

        Public Enum DialogState
            Read
            Layout
        End Enum

        ''' <summary>
        ''' New instances start in Read mode. The setter raises "State" on every assignment, even
        ''' when the value is unchanged.
        ''' </summary>
        Private _state As DialogState = DialogState.Read

        ''' <summary>
        ''' Because this is Shadows, code that holds the object as PartViewModelBase reaches the
        ''' base member, not this property.
        ''' </summary>
        Public Shadows Property State As DialogState
            Get
                Return _state
            End Get
            Set(ByVal value As DialogState)
                _state = value
                OnPropertyChanged("State")
            End Set
        End Property

        ''' <summary>
        ''' TryCast returns Nothing instead of throwing when the base metadata is not a
        ''' DataInfoPart.
        ''' </summary>
        Public Shadows ReadOnly Property Metadata As DataInfoPart
            Get
                Return TryCast(MyBase.Metadata, DataInfoPart)
            End Get
        End Property

        Private _title As String
        Public Property Title As String
            Get
                Return _title
            End Get
            Set(value As String)
                _title = value
                OnPropertyChanged("Title")
            End Set
        End Property

        Private _recordsInfo As String
        Public Property RecordsInfo As String
            Get
                Return _recordsInfo
            End Get
            Set(value As String)
                _recordsInfo = value
                OnPropertyChanged("RecordsInfo")
            End Set
        End Property

        Private _groups As ObservableCollection(Of DataInfoGroupItem)
        Public Property Groups As ObservableCollection(Of DataInfoGroupItem)
            Get
                Return _groups
            End Get
            Set(value As ObservableCollection(Of DataInfoGroupItem))
                _groups = value
                OnPropertyChanged("Groups")
            End Set
        End Property

        ''' <summary>
        ''' A null fieldMetadata returns before anything is created, so no empty group is added. The
        ''' fields sequence is enumerated without a check, so it must not be Nothing. The group
        ''' joins Groups before its fields are added to it.
        ''' </summary>
        Public Sub AddGroup(fieldMetadata As DataPartFieldGroup, fields As IEnumerable(Of DataInfoPartField))
            If fieldMetadata Is Nothing Then Return
            Dim group As New DataInfoGroupItem(fieldMetadata, Me)
            Groups.Add(group)
            For Each field As DataInfoPartField In fields
                group.AddField(field)
            Next
        End Sub

        ''' <summary>
        ''' Clearing the existing collection keeps the same instance bound, and ObservableCollection
        ''' reports the change as a Reset.
        ''' </summary>
        Public Sub ResetGroups()
            Groups.Clear()
        End Sub

#Region "function implementation"

        ''' <summary>
        ''' This override returns True and leaves both cancelMessage and returnException unassigned.
        ''' </summary>
        Friend Overrides Function ExecuteFunction(sender As Object, functionname As String, parameters As NamedParameters, isUserCalled As Boolean, ByRef cancelMessage As String, ByRef returnException As Exception) As Boolean
            Return True
        End Function

        Friend Overrides Function ExecuteFunction(sender As Object, func As [Function], parameters As NamedParameters, isUserCalled As Boolean, ByRef cancelMessage As String, ByRef returnException As Exception) As Boolean
            Return True
        End Function

        Friend Overrides Function ExecuteMacroFunction(parameters As CallContextMenuParameters) As Boolean
            Return True
        End Function

        Friend Overloads Function ExecuteMacroFunction(parameters As SearchDataRecordParameters) As Boolean
            Return True
        End Function

        Friend Overrides Function ExecuteMacroFunction(parameters As SaveDataRecordParameters) As Boolean
            Return True
        End Function

        Friend Overrides Function ExecuteMacroFunction(parameters As LoadDataRecordParameters) As Boolean
            Return True
        End Function

        Friend Overrides Function ExecuteMenuFunction(functionName As String) As Boolean
            Return True
        End Function

        Friend Overrides Function ExecuteMenuFunction(func As [Function]) As Boolean
            Return True
        End Function

        Friend Overrides Function ExecuteMacroFunction(parameters As ErrorToMessageListParameters) As Boolean
            Throw New NotImplementedException()
        End Function

        Friend Overrides Function ExecuteMacroFunction(parameters As InfoToMessageListParameters) As Boolean
            Throw New NotImplementedException()
        End Function

#End Region

    End Class

End Namespace
