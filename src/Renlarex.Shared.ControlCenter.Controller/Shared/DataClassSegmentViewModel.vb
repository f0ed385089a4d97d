' Segment field view model for a data class lookup. It forwards reset and save-or-discard
' notifications to its own events, and it gets the owning DataClassViewModel from a subscriber
' through the ByRef GetParent event. When the parent's Field1 changes and auto validation is on,
' ExecuteDerivedPropertyChanged runs the new value through DoDataClassExecute and writes the
' result back. If no error remains, it then adds the lookup to the recent list. Clearing the value
' drops the old value from the parent's cache instead.
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Core.Data
Imports Renlarex.Shared.ControlCenter.Controller.Shared.RecentList
Imports Renlarex.Core.Collections
Namespace [Shared]
''' <summary>
''' Klasse um Datenfelder mit Segmenten abzubilden.
''' </summary>
Friend Class DataClassSegmentViewModel
    Inherits DataFieldFromToViewModel

    ''' <summary>
    ''' Handlers assign the parent to the ByRef argument, and that assignment flows back to the
    ''' raiser; if several handlers assign, the last one wins.
    ''' </summary>
    Public Event GetParent(sender As Object, ByRef parent As DataClassViewModel)
    Public Event BeforeResetDataEvent(ByVal [field] As DataFieldFromToViewModel)
    Public Event SaveOrDiscardEvent(ByVal [field] As DataFieldFromToViewModel, ByVal isDialogStateNew As Boolean)

    Sub New(ByVal metadataField As DataPartField)
        MyBase.New(metadataField)
    End Sub
    Sub New(ByVal metadataField As DataPartField, ByVal defaultValue As String)
        MyBase.New(metadataField, defaultValue)
    End Sub

    Friend Sub RaiseGetParent(sender As Object, ByRef parent As DataClassViewModel)
        RaiseEvent GetParent(sender, parent)
    End Sub
    ''' <summary>
    ''' Base handling runs first, then subscribers are notified with this field.
    ''' </summary>
    Public Overrides Sub BeforeResetData()
        MyBase.BeforeResetData()
        RaiseEvent BeforeResetDataEvent(Me)
    End Sub


    ''' <summary>
    ''' Same order as BeforeResetData: base first, then the event with the dialog-state flag.
    ''' </summary>
    Public Overrides Sub OnSaveOrDiscard(isDialogStateNew As Boolean)
        MyBase.OnSaveOrDiscard(isDialogStateNew)
        RaiseEvent SaveOrDiscardEvent(Me, isDialogStateNew)
    End Sub

    Public Sub RaiseFieldMacroCallback(ByVal args As Renlarex.Shared.RealTimeData.Common.MacroInterpreter.MacroCallbackArgs)
        RaiseMacroCallback(args)
    End Sub

    ''' <summary>
    ''' True only when the metadata is a MultiDataEditPartField with DataClassAllowMultiselect set;
    ''' any other metadata type gives False.
    ''' </summary>
    Public ReadOnly Property AllowMultiselect() As Boolean
        Get
            Dim multiDataEditPartField = TryCast(_metadataField, MultiDataEditPartField)
            If multiDataEditPartField Is Nothing OrElse multiDataEditPartField.DataClassAllowMultiselect = False Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property


    ''' <summary>
    ''' Re-entry guard: a call made while a run is active returns at once. It is set inside the Try,
    ''' so the Finally clears it even when auto validation is off and the method returns early.
    ''' </summary>
    Dim _isDataClassExecuteActive As Boolean = False
    Public Overrides Sub ExecuteDerivedPropertyChanged(ByRef handled As Boolean)

        handled = False

        If _isDataClassExecuteActive Then
            Return
        End If

        Dim control As DataClassViewModel = Nothing
        RaiseGetParent(Me, control)

        ' Only the parent's first field drives the lookup; other segments leave handled False and
        ' return.
        If control.Field1 Is Nothing OrElse control.Field1.Equals(Me) = False Then
            Return
        End If

        Try

            _isDataClassExecuteActive = True

            If _metadataField.DataClassAutoValidation = False Then
                Return
            End If


            Dim newValue As String = Me.Value

            If String.IsNullOrEmpty(newValue) Then
                If String.IsNullOrEmpty(Me.OldValue) = False Then
                    control.DoDataDeleteFromCache(Me.OldValue)
                End If
            Else
                ' handled becomes True only when the execute changed the text, for example when
                ' "12" comes back as "0012"; an unchanged result leaves it False.
                newValue = control.DoDataClassExecute(newValue)
                handled = (Me.Value <> newValue)

                Me.Value = newValue

                If String.IsNullOrEmpty(Me.ErrorMessage) = True AndAlso String.IsNullOrEmpty(control.Field1.Value) = False AndAlso control.PartControl IsNot Nothing AndAlso control.PartControl.Metadata IsNot Nothing Then
                    ' Always four entries in the fixed order Field1, Matchcode1, Field2,
                    ' Matchcode2, with Nothing for an absent field, so positions stay stable.
                    Dim aktLookupFieldValue As New List(Of String)
                    If control.Field1 Is Nothing Then aktLookupFieldValue.Add(Nothing) Else aktLookupFieldValue.Add(control.Field1.Value)
                    If control.Matchcode1 Is Nothing Then aktLookupFieldValue.Add(Nothing) Else aktLookupFieldValue.Add(control.Matchcode1.Value)
                    If control.Field2 Is Nothing Then aktLookupFieldValue.Add(Nothing) Else aktLookupFieldValue.Add(control.Field2.Value)
                    If control.Matchcode2 Is Nothing Then aktLookupFieldValue.Add(Nothing) Else aktLookupFieldValue.Add(control.Matchcode2.Value)

                    Dim key = control.PartControl.Metadata.KeyValue

                    ' For a MultiDataEditPartField nested as set, container, set, container, the
                    ' key comes from the outermost container; any break in that chain keeps the
                    ' part metadata's key.
                    Dim multiDatapfArt As MultiDataEditPartField = TryCast(control.Metadata, MultiDataEditPartField)
                    If multiDatapfArt IsNot Nothing Then
                        Dim parent As DataContainerSet = TryCast(multiDatapfArt.Parent, DataContainerSet)
                        If parent IsNot Nothing Then
                            Dim parent2 As DataContainer = TryCast(parent.Parent, DataContainer)
                            If parent2 IsNot Nothing Then
                                Dim parent3 As DataContainerSet = TryCast(parent2.Parent, DataContainerSet)
                                If parent3 IsNot Nothing Then
                                    Dim parent4 As DataContainer = TryCast(parent3.Parent, DataContainer)
                                    If parent4 IsNot Nothing Then
                                        key = parent4.KeyValue
                                    End If
                                End If
                            End If
                        End If
                    End If

                    RecentListManager.Instance.AddToRecentList(key, control.Field1.Name, control.Field1.Value, aktLookupFieldValue)
                End If
            End If

        Finally
            _isDataClassExecuteActive = False
        End Try

    End Sub

End Class

End Namespace
