' Shows a single data record in an info part. A background load builds a key string from the
' parent service's current key set, or from the drilldown keys when there is no parent service,
' and reads the record through the core. The completion handler then rebuilds the view with that
' record. Building the view fills the field groups from the metadata, sets every label to the
' widest measured label width and runs the OnCurrent macros. UpdateViewAsync shows a wait graphic
' and starts a partial update on an existing view, or prepares the part anew when there is none.
' The properties command toggles the view between read and layout state.
Imports System.Threading
Imports System.Windows.Controls
Imports Renlarex.Core
Imports Renlarex.Core.Data
Imports Renlarex.Core.Logging
Imports Renlarex.Core.SystemUtilities
Imports Renlarex.Shared.ControlCenter.Controller.Dialogs
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataInfo.View
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.RealTimeData.Common

Namespace PartControls.DataInfo
  Partial Public Class DataInfoPartControl
    Inherits PartControlBase

    Public Sub New(host As IHost, metadata As DataInfoPart, isPreview As Boolean)
      MyBase.New(host, metadata, isPreview)
    End Sub

    ''' <summary>
    ''' Nothing when Metadata is Nothing.
    ''' </summary>
    Friend ReadOnly Property MyMetadata As DataInfoPart
      Get
        Return CType(Metadata, DataInfoPart)
      End Get
    End Property

    ''' <summary>Das Ansichtselement initialisieren.</summary>
    Protected Overrides Sub InitializeView(model As Object)

      ' Each call creates a new view and replaces the previous content, so a completed update
      ' rebuilds the view rather than patching it.
      Dim view = New DataInfoPartView(Me)
      Content = view
      ' Without metadata the new view stays empty: no presenter, model, groups or macros.
      If MyMetadata Is Nothing =False Then
        view.ViewModel.Presenter = Me
        view.ViewModel.Model = CType(model, DataContainer)
        view.ViewModel.Title = MyMetadata.Title
        view.ViewModel.State = DataInfoPartViewModel.DialogState.Read
        ' Groups must be filled before label widths are computed, because the width pass walks the
        ' groups' fields.
        FillGroups()
        Calculate_ItemTextWidth()
        ' errors is not inspected after the macro call.
        Dim errors As Boolean = Nothing

        ' Execute OnCurrent Macros
        view.ViewModel.ExecuteMacro(MyMetadata.OnCurrent, MyMetadata.Name & ".OnCurrent", errors)
      End If
    End Sub


    ''' <summary>Daten asynchron laden.</summary>
    ''' <param name="workerIn"></param>
    ''' <returns>true, wenn die Daten neu geladen werden müssen.</returns>
    Protected Overrides Function LoadData(
     workerIn As WorkerIn,
     ByRef cancellationToken As CancellationToken,
     progress As IProgress(Of PartControlProgress)
    ) As Object

      ' Missing metadata is logged and yields no model.
      If Metadata Is Nothing Then
        TraceLog.Logger.Error("Die Metadaten sind ungültig.")
        Return Nothing
      End If

      ' Stays Nothing when cancellation is requested or the core is not initialized, so those
      ' paths return no model.
      Dim model = CType(Nothing, DataContainer)

        If cancellationToken.IsCancellationRequested = False Then

          Dim core = CoreFactory.GetCore()
          If core.IsInitialized Then
            If cancellationToken.IsCancellationRequested = False Then
            ' evtl. eigene Drilldown-Parameter berücksichtigen
            If workerIn.DdParams IsNot Nothing Then
              ' Drilldown parameters passed with the worker replace the stored ones and mark the
              ' metadata as changed.
              MyMetadata.Drilldown = workerIn.DdParams
              MyMetadata.HasChanges = True
            End If


            ' Schlüsselfelder aus dem ParentService abfragen
            Dim record = String.Empty
            ' With a parent service, the key string comes from its current key set. Without one,
            ' it comes from the metadata's drilldown keys.
            Dim ps = ServiceManager.Current.GetService(Of BasePartService)(ParentServiceGuid)
          If ps IsNot Nothing Then
            If ps.CurrentKeySet IsNot Nothing Then
              If MyMetadata IsNot Nothing Then
                ' Each primary key setting is a 1-based position in the key set, and 0 or a
                ' position beyond the set leaves that slot empty. Slots are Base64-encoded UTF-8
                ' values joined by semicolons. For example, with PrimaryKey1 = 2 and a second key
                ' value of "A", the string starts with "QQ==;".
                If MyMetadata.PrimaryKey1 > 0 And ps.CurrentKeySet.Count >= MyMetadata.PrimaryKey1 Then record = record & Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(ps.CurrentKeySet(MyMetadata.PrimaryKey1 - 1).Value))
                record = record & ";"
                If MyMetadata.PrimaryKey2 > 0 And ps.CurrentKeySet.Count >= MyMetadata.PrimaryKey2 Then record = record & Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(ps.CurrentKeySet(MyMetadata.PrimaryKey2 - 1).Value))
                record = record & ";"
                ' The third slot gets no trailing semicolon, so an all-empty key set gives ";;".
                If MyMetadata.PrimaryKey3 > 0 And ps.CurrentKeySet.Count >= MyMetadata.PrimaryKey3 Then record = record & Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(ps.CurrentKeySet(MyMetadata.PrimaryKey3 - 1).Value))

              End If
            End If

            Else
              If Metadata IsNot Nothing AndAlso Metadata.Drilldown IsNot Nothing AndAlso Metadata.Drilldown.Keys IsNot Nothing Then
                ' ParentKey1 is always written with a semicolon. ParentKey2 adds its own semicolon
                ' and ParentKey3 none, which matches the parent-service layout when all three keys
                ' exist.
                record = Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(Metadata.Drilldown.Keys.ParentKey1.Value)) & ";"
                If Metadata.Drilldown.Keys.ParentKey2 IsNot Nothing Then record = record & Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(Metadata.Drilldown.Keys.ParentKey2.Value)) & ";"
                If Metadata.Drilldown.Keys.ParentKey3 IsNot Nothing Then record = record & Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(Metadata.Drilldown.Keys.ParentKey3.Value))

              End If
            End If

            ' Satz mit den Schlüsselfeldern laden
            If record.Length > 2 Then
              Dim cmd = DataActionRequest.ReadRequest(MyMetadata.DataFullName, record)

              ' Aktion ausführen
              Dim result = core.GetRecord(cmd, GetSpecificAppContext())

              ' A failed read, or a read without data, yields no model, whereas a missing key
              ' yields an empty container.
              If result.Success And result.HasData Then
                model = result.Data

              Else
                Return Nothing
              End If

            Else ' es gibt kein nichtleeres primary Key des DataPart
              'die Variable DataContainer wird mit einer Instanz des DataContainers erzeugt, 
            ' damit Respond sich nicht darüber aufregen kann. Da dann die Variable Status auf
            ' False gesetzt wird, liegt das auch im Sinne der Funktion.
            model = New DataContainer()

          End If
        End If
      End If
      End If

      Return model

    End Function

    ''' <summary>
    ''' Measures each label with unlimited space, then gives every field the widest measured width
    ''' so the label column has one width. This includes fields that have no data field.
    ''' </summary>
    Private Sub Calculate_ItemTextWidth()
      If Content Is Nothing Then Return

      Dim MaxWidth As Double = 0
      Dim v As DataInfoPartView = TryCast(Content, DataInfoPartView)
      If v IsNot Nothing Then
        Dim l As TextBlock
        For Each g In v.ViewModel.Groups
            For Each f In g.Fields
              ' Fields without a data field have no label and are left out of the measurement.
              If f.DataField Is Nothing Then
                Continue For
              End If
              l = New TextBlock()
              l.Text = f.DataField.Label
            l.Measure(New System.Windows.Size(Double.PositiveInfinity, Double.PositiveInfinity))
            MaxWidth = Math.Max(l.DesiredSize.Width, MaxWidth)
          Next
          Next
        For Each g In v.ViewModel.Groups
          For Each f In g.Fields
            f.ItemTextWidth = MaxWidth
          Next

        Next
      End If
    End Sub

    ''' <summary>Zustand wechseln im Dialog</summary>
    Public Overrides Sub OpenProperties()

      ' Read switches to Layout, and any other state goes back to Read.
      If DirectCast(Content, DataInfoPartView).ViewModel.State.Equals(DataInfoPartViewModel.DialogState.Read) = True Then
        DirectCast(Content, DataInfoPartView).ViewModel.State = DataInfoPartViewModel.DialogState.Layout
      Else
        DirectCast(Content, DataInfoPartView).ViewModel.State = DataInfoPartViewModel.DialogState.Read
      End If

    End Sub

    ''' <summary>Vorbereitungen für's Speichern treffen.</summary>
    ''' <remarks>Die Nutzerdaten der View sammeln.</remarks>
    Protected Overrides Sub PrepareForSaving()
    End Sub


      ''' <summary>
      ''' Returns a completed task right away, without waiting for the reload it starts. withData
      ''' and deleteFilters play no part here.
      ''' </summary>
      Protected Overrides Function UpdateViewAsync(
     withData As Boolean,
     cancellationToken As CancellationToken,
     Optional ignoreHighResourcesFlag As Boolean = False,
     Optional deleteFilters As Boolean = False) As System.Threading.Tasks.Task
      Try
        If TypeOf Content Is DataInfoPartView Then
          ' Aktuelle View bereits vorhanden, aktualisieren.
          Dim view As DataInfoPartView = CType(Content, DataInfoPartView)
          ' An existing view stays on screen behind the wait graphic while the data reloads.
          view.ShowWaitGraphic() ' Warteanimation aktivieren
          UpdatePartial(New WorkerIn(ignoreHighResourcesFlag, Metadata.Drilldown))
        Else
          ' Without a view yet, the part is prepared from scratch instead of updated.
          Prepare(ignoreHighResourcesFlag)
        End If
      Catch ex As Exception
        ' Errors are logged and swallowed, so callers still receive the completed task.
        TraceLog.Logger.LogError(ex, NameOf(UpdateViewAsync), , 174)

      End Try
      Return TaskUtils.Empty()
    End Function

    ''' <summary>Die View asynchron mit neuen Daten aktualisieren.</summary>
    ''' <param name="workerIn"></param>
    ''' <returns>Der Task.</returns>
    Protected Overrides Async Function UpdatePartialDoWorkAsync(
     workerIn As WorkerIn,
     cancellationToken As CancellationToken,
     progress As IProgress(Of PartControlProgress)
    ) As Task(Of Object)

      Return Await MyBase.UpdatePartialDoWorkAsync(workerIn, cancellationToken, progress)
    End Function

    ''' <summary>Hauptthread: Die View aktualisieren.</summary>
    ''' <param name="workerOut"></param>
    Protected Overrides Sub UpdatePartialCompleted(workerOut As WorkerOut)

      ' Failed results only remove the wait graphic. A cancelled result leaves it to the update
      ' that replaced it, and a missing view changes nothing here. Otherwise the view is rebuilt
      ' with the loaded model, which may be Nothing.
      If workerOut.CancelWorker = False AndAlso TypeOf Content Is DataInfoPartView Then
        Dim view = CType(Content, DataInfoPartView)
        view.RemoveWaitGraphic() ' Warteanimation deaktivieren
        If workerOut.Error Is Nothing Then
          Dim model = CType(workerOut.Data, DataContainer)
          ' Rebuilding the view also fills the groups again and reruns the OnCurrent macros.
          InitializeView(model)
        End If
      End If
    End Sub

    ''' <summary>
    ''' Clears and refills the view's groups in position order. Each group gets the fields whose
    ''' group name matches exactly (case-sensitive), also in position order, so fields naming no
    ''' existing group are not shown.
    ''' </summary>
    Private Sub FillGroups()
      If MyMetadata Is Nothing Then Return
      ' Relies on InitializeView having set the content to a DataInfoPartView before calling here.
      Dim v = CType(Content, DataInfoPartView)
      v.ViewModel.ResetGroups()
      For Each g In (
        From n In MyMetadata.FieldGroups
        Order By n.Position
      )
        v.ViewModel.AddGroup(g, (From n In MyMetadata.Fields Where n.GroupName.Equals(g.Name) Order By n.Position))
      Next

    End Sub

    ''' <summary>EVTL. in den konkreten Klassen überschreiben.
    ''' Über diese Methode muß die GetField-Methode im ViewModel implementiert werden. 
    ''' Ehemals die Basispartklasse.</summary>
    Protected Overrides Function GetKeyFields() As List(Of FieldElement)
      ' Returns Nothing rather than an empty list.
      Return Nothing
    End Function

    Public Overrides ReadOnly Property CanEditProperties As Boolean
      Get
        Return False
      End Get
    End Property


  End Class


End Namespace
