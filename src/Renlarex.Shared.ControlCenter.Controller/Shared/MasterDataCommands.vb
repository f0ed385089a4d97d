' Opens dialogs for a calling part control to edit, create, delete and search master data.
' EditCommand and NewCommand use LoadMetadata to resolve the function's child part into a
' master-detail part or a data-edit part. They build a part control with PartFactory, register it
' as a hosted sub-part of the caller's host and show it in a lightbox over the given view. They
' then call Initialize, Prepare(True) and Activate in that order. DeleteCommand asks for
' confirmation and joins Base64-encoded key values into one action string for the core's
' DeleteRecord. ShowDataSearch loads a search part and attaches the caller's callback before
' showing it.
Imports Renlarex.Shared.ControlCenter.Controller.Shared.LightBox
Imports System.Windows.Controls.Primitives
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Telerik.Windows.Controls.Docking
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports System.Windows
Imports System.Windows.Media
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports System.Windows.Controls
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.MasterDetail
Imports System.Globalization
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Base
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Imports System.Runtime.CompilerServices
Imports Renlarex.Shared.RealTimeData.Common.MacroInterpreter
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataSearch
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.TreeBrowse
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.MessageBus
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.MasterDetail.View
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.MessageBus.Reciever
Imports Renlarex.Core.Data
Imports Renlarex.Core.Logging
Imports Renlarex.Core.Tools

Namespace [Shared]
    ''' <summary>
    ''' Dies Klasse erstellt die Partcontrols 
    ''' für die New und Edit Commands für die Master-Data PartControls
    ''' </summary>
    Friend Class MasterDataCommands

        ''' <summary>
        ''' Editiert einen Datensatz aus der Partinstanz in einem 
        ''' neu erstellten Partcontrol, welches in einer Lightbox 
        ''' angezeigt wird- Selectierter Datensatz muss vorhanden sein
        ''' </summary>
        ''' <param name="func"></param>
        ''' <param name="keys"></param>
        ''' <param name="partControl"></param>
        ''' <param name="view"></param>
        ''' <remarks></remarks>
        Public Sub EditCommand(ByVal func As [Function], ByVal keys As List(Of KeyFieldValues), ByVal partControl As IPartControl, ByVal view As UIElement)

            Dim core As IRealTimeDataCore = partControl.GetCoreWithException

            ' With no keys there is no record to edit, so nothing opens; the core is still fetched
            ' first.
            If keys Is Nothing Then Exit Sub

            Dim masterDetail As MasterDetailPart = Nothing
            Dim dataEdit As DataEditPart = Nothing
            ' When this returns, dataEdit is always set. masterDetail is set only for a
            ' master-detail child, and then dataEdit is that master-detail's master data-edit
            ' instance. Any other child type throws inside LoadMetadata.
            LoadMetadata(core, func, partControl.Host.AppInfo, masterDetail, dataEdit)

            Dim factory As New PartFactory(partControl.Host)

            If (masterDetail IsNot Nothing) Then

                'ein Untersatz zum editieren
                PartHelperPublic.SetDrilldownKeys(keys, dataEdit)

                ' The drilldown keys were just put on dataEdit, which here is the master's
                ' data-edit instance inside masterDetail, before this control is built from
                ' masterDetail.
                Dim partControlDataSpecific As MasterDetailPartControl
                partControlDataSpecific = CType(factory.CreatePartControl(masterDetail, False), Global.Renlarex.Shared.ControlCenter.Controller.PartControls.MasterDetail.MasterDetailPartControl)

                ' The control is registered with the host and placed in its lightbox before
                ' Initialize runs, so initialization happens with both already in place.
                partControl.Host.AddHostedSubPart(partControlDataSpecific)
                partControlDataSpecific.LightBox = CreateAndShowLightbox(partControlDataSpecific, view)

                ' Every dialog path in this class uses this same sequence: Initialize, then
                ' Prepare(True), then Activate.
                partControlDataSpecific.Initialize()
                partControlDataSpecific.Prepare(True)
                partControlDataSpecific.Activate()

            Else
                'DataEdit 
                Dim partControlDataSpecific = DirectCast(factory.CreatePartControl(dataEdit, False),
                                                       Global.Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.DataEditPartControl)

                ' In the data-edit branch the keys are set after the control is created but still
                ' before Initialize. They go on the same dataEdit metadata object the control was
                ' created from.
                partControl.Host.AddHostedSubPart(partControlDataSpecific)
                PartHelperPublic.SetDrilldownKeys(keys, dataEdit)
                partControlDataSpecific.LightBox = CreateAndShowLightbox(partControlDataSpecific, view)
                ' The state is set after the lightbox opens but before Initialize; NewCommand sets
                ' Create at the same point.
                partControlDataSpecific.State = DialogState.Edit

                partControlDataSpecific.Initialize()
                partControlDataSpecific.Prepare(True)
                partControlDataSpecific.Activate()

            End If

        End Sub

        ''' <summary>
        ''' Eventhandler wenn Lightbox geschlossen wird. Event Handler a 
        ''' SizeChange wieder abhängen
        ''' </summary>
        Private Sub Lightbox_Closed(ByVal sender As Object, ByVal e As EventArgs)
            'Event Handler a SizeChange wieder abhängen
            RemoveHandler CType(sender, ConfigurationLightBox).LightBoxGrid.SizeChanged, AddressOf LightboxGrid_SizeChanged
            RemoveHandler CType(sender, ConfigurationLightBox).Closed, AddressOf Lightbox_Closed
        End Sub


        ''' <summary>
        ''' Eventhandler wenn sier die Lightbox ändert. Die 
        ''' Größe des Partcontrols wird so angepasst, dass 
        ''' er im Lightbox immer zentiert ist.
        ''' </summary>
        Private Sub LightboxGrid_SizeChanged(ByVal sender As Object, ByVal e As SizeChangedEventArgs)

            ' The size change is handled only when its source is a Grid; any other source is
            ' ignored.
            Dim grid As Grid = TryCast(e.Source, Grid)
            If grid IsNot Nothing Then

                ' The predicate accepts everything, so the first DataEditPartControl found below
                ' the grid is resized.
                Dim partControl = UIHelper.FindVisualChildByPredicate(Of DataEditPartControl)(grid, Function(p) True)
                If partControl IsNot Nothing Then

                    ' The control takes 85% of the grid's width and 75% of its height; for
                    ' example, a 1000 x 800 grid gives an 850 x 600 control.
                    partControl.Width = grid.ActualWidth * 0.85
                    partControl.Height = grid.ActualHeight * 0.75

                End If

            End If

        End Sub

        ''' <summary>
        ''' Erstellt eine Instanz Part Instanz 
        ''' in dem ein Neuer Datensatz anlegt wird.
        ''' </summary>
        ''' <param name="func"></param>
        ''' <param name="keys"></param>
        ''' <param name="partControl"></param>
        ''' <param name="view"></param>
        ''' <remarks></remarks>
        Public Sub NewCommand(ByVal func As [Function], ByVal keys As List(Of KeyFieldValues), ByVal partControl As IPartControl, ByVal view As UIElement)

            Dim core As IRealTimeDataCore = partControl.GetCoreWithException

            Dim masterDetail As MasterDetailPart = Nothing
            Dim dataEdit As DataEditPart = Nothing
            LoadMetadata(core, func, partControl.Host.AppInfo, masterDetail, dataEdit)


            Dim factory As New PartFactory(partControl.Host)

            ' Unlike the data-edit branch, this master-detail branch sets no drilldown keys and no
            ' dialog state.
            If masterDetail IsNot Nothing Then

                'new datensatz für masterdetail
                Dim partControlDataSpecific = DirectCast(factory.CreatePartControl(masterDetail, False), _
                                                       Global.Renlarex.Shared.ControlCenter.Controller.PartControls.MasterDetail.MasterDetailPartControl)

                partControl.Host.AddHostedSubPart(partControlDataSpecific)
                partControlDataSpecific.LightBox = CreateAndShowLightbox(partControlDataSpecific, view)

                partControlDataSpecific.Initialize()
                partControlDataSpecific.Prepare(True)
                partControlDataSpecific.Activate()

            Else

                'DataEdit 
                Dim partControlDataSpecific = DirectCast(factory.CreatePartControl(dataEdit, False), _
                                                         Global.Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.DataEditPartControl)


                partControl.Host.AddHostedSubPart(partControlDataSpecific)
                partControlDataSpecific.LightBox = CreateAndShowLightbox(partControlDataSpecific, view)
                ' Create is the counterpart of Edit in EditCommand and is set at the same point in
                ' the sequence.
                partControlDataSpecific.State = DialogState.Create

                partControlDataSpecific.Initialize()
                partControlDataSpecific.Prepare(True)
                partControlDataSpecific.Activate()

            End If

        End Sub

        ''' <summary>
        ''' Selectierten Datensatzt aus Partinstanz löschen
        ''' </summary>
        ''' <param name="func"></param>
        ''' <param name="keys"></param>
        ''' <param name="partControl"></param>
        ''' <remarks></remarks>
        Public Sub DeleteCommand(ByVal func As [Function], ByVal keys As List(Of KeyFieldValues), ByVal partControl As IPartControl)
            Dim core As IRealTimeDataCore = partControl.GetCoreWithException

            ' Only a Yes answer goes on to load metadata and delete; any other answer leaves the
            ' method without a request to the core.
            If partControl.YesNoQuestion(My.Resources.DeleteRecord, My.Resources.Delete, My.Resources.Cancel, True, False) = MessageYesNoCancelEnum.Yes Then
                Dim actionString As String = String.Empty
                Dim masterDetail As MasterDetailPart = Nothing
                Dim dataEdit As DataEditPart = Nothing
                ' Metadata is loaded only after confirmation, so cancelling the question causes no
                ' part lookups.
                LoadMetadata(core, func, partControl.Host.AppInfo, masterDetail, dataEdit)
                ' LoadMetadata either sets dataEdit or throws, so dataEdit can be used here. If
                ' keys is Nothing or the data name is empty, nothing is deleted and nothing is
                ' reported.
                If keys IsNot Nothing AndAlso Not String.IsNullOrEmpty(dataEdit.DataFullName) Then
                    For Each keyFieldValues In keys
                        ' Each record becomes one string of encoded key values. A record whose
                        ' values are all empty gives an empty string and is left out of the action
                        ' string.
                        Dim b64v = GetBase64Key(keyFieldValues)
                        If Not String.IsNullOrEmpty(b64v) Then
                            ' Records are joined with the same ';' that GetBase64Key uses between
                            ' values. For example, record A with values x and y plus record B with
                            ' value z gives three encoded segments in one flat list. If every
                            ' record is empty, DeleteRecord still receives an empty action string.
                            If Not String.IsNullOrEmpty(actionString) Then actionString &= ";"
                            actionString &= b64v
                        End If
                    Next

                    'Den Record löschen
                    core.DeleteRecord(DataActionRequest.DeleteRequest(dataEdit.DataFullName, actionString), partControl.GetSpecificAppContext())
                End If
            End If


        End Sub

        ''' <summary>
        ''' The search part is loaded and then shown in two separate Try blocks. Each block logs and
        ''' rethrows, so part is only used after it has loaded.
        ''' </summary>
        Public Sub ShowDataSearch(ByVal searchDataRecordParameters As SearchDataRecordParameters, ByVal callback As DataSearchPartControl.ShowDataSearchReturnDelegate, ByVal partControl As IPartControl, ByVal view As UIElement)
            Dim core As IRealTimeDataCore = partControl.GetCoreWithException
            Dim part As DataSearchPart

            Try
                Dim input As New NamedParameters
                ' The caller's service GUID goes to GetDataSearchPart as the string parameter
                ' "CallerGuid".
                input.Add(New NamedParameter("CallerGuid", partControl.ServiceGuid.ToString, DataTypeSimple.String))

                ' Die Suchemaske wird geladen
                part = core.GetDataSearchPart(searchDataRecordParameters.FullName(), "", input, partControl.Host.AppInfo)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
                ' Throw without an argument rethrows the original exception with its stack trace
                ' after logging it.
                Throw
            End Try


            Try
                ' Die Suchemaske wird angezeigt
                Dim partControlDataSpecific As DataSearchPartControl

                Dim factory As New PartFactory(partControl.Host)
                partControlDataSpecific = DirectCast(factory.CreatePartControl(part, False),
                                                     Global.Renlarex.Shared.ControlCenter.Controller.PartControls.DataSearch.DataSearchPartControl)

                ' Die Callbackmethode festlegen
                partControlDataSpecific.ReturnToCaller = callback
                ' The callback and its arguments are stored on the control before it is hosted,
                ' shown and initialized.
                partControlDataSpecific.ReturnToCallerArgs = searchDataRecordParameters

                partControl.Host.AddHostedSubPart(partControlDataSpecific)
                partControlDataSpecific.LightBox = CreateAndShowLightbox(partControlDataSpecific, view)

                partControlDataSpecific.Initialize()
                partControlDataSpecific.Prepare(True)
                partControlDataSpecific.Activate()
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
                Throw
            End Try


        End Sub


        ''' <summary>
        ''' Funktion wandelt in einer KeyFieldValues Collection die einzelnen Values
        ''' einmal UTF und dann in einen Base64 String. Sofern der Value leer ist,
        ''' wird der Value leer zurueck gegeben
        ''' </summary>
        ''' <param name="keyFieldValues"></param>
        ''' <returns></returns>
        Private Function GetBase64Key(ByVal keyFieldValues As KeyFieldValues) As String

            Dim result = String.Empty

            ' The loop goes over the values by index in collection order, and that order sets the
            ' order of the segments.
            For i = 0 To keyFieldValues.Count - 1
                Dim keyFieldValue As KeyFieldValue = keyFieldValues.Item(i)
                ' Empty values are skipped without a placeholder, so values a, "", b give encoded
                ' a, then encoded b, and the position of the empty value is lost.
                If Not String.IsNullOrEmpty(keyFieldValue.Value) Then
                    If Not String.IsNullOrEmpty(result) Then result &= ";"
                    result &= keyFieldValue.Value.Base64Encode
                End If
            Next

            Return result

        End Function

        ''' <summary>
        ''' Für ein Partcontrol CreateAndShowLightBox
        ''' </summary>
        ''' <param name="partControl"></param>
        ''' <returns></returns>
        Public Function CreateAndShowLightbox(ByVal partControl As PartControlBase, ByVal view As UIElement) As ConfigurationLightBox

            ' The lightbox title comes from the part control's metadata title.
            Dim lightBox As New ConfigurationLightBox(partControl.Host.AppInfo, partControl, partControl.Metadata.Title, Nothing, True)
            lightBox.Stretch = True
            ' The lightbox opens over the view the caller passed, and it is returned so callers
            ' can store it in the control's LightBox property.
            lightBox.Open(view)
            Return lightBox


        End Function


        ''' <summary>
        ''' Ladet von einer Function, welche ja ein DataEdit (vlt auch DataEditList) oder MasterDetail haben muss,
        ''' die benötigten Metadaten
        ''' </summary>
        ''' <param name="core">Der Core</param>
        ''' <param name="func">Die Function</param>
        ''' <param name="masterDetail">Wenn die Function ein MasterDetail ist, dieses Metadata. Ansonsten Nothing</param>
        ''' <param name="dataEditMeta"> Das DataEditMetadata</param>
        ''' <remarks></remarks>
        Private Sub LoadMetadata( _
                                ByVal core As IRealTimeDataCore, _
                                ByVal func As [Function], _
                                ByVal appInfo As ApplicationContext, _
                                ByRef masterDetail As MasterDetailPart, _
                                ByRef dataEditMeta As DataEditPart)

            ' Both ByRef outputs are cleared first, so a caller never keeps stale values from
            ' before the call, even when an exception is thrown later.
            masterDetail = Nothing
            dataEditMeta = Nothing

            ' The child part is looked up by the function's ChildPartFullName, and its Type
            ' decides which branch runs.
            Dim part = core.GetPart(func.ChildPartFullName, String.Empty, appInfo)

            'wenn masterdetail, danach suchen
            If part.Type.Value = PartType.Masterdetail Then
                ' The full master-detail metadata is loaded separately by the generic part's
                ' DataContainer KeyValue.
                masterDetail = core.GetMasterDetailPart(DirectCast(part, DataContainer).KeyValue, "", Nothing, appInfo)
                'Das muss DAtaedit sein
                If masterDetail.MasterMetadata Is Nothing OrElse masterDetail.MasterMetadata.Type.Value <> PartType.Dataedit Then
                    ' A master-detail is accepted only when its master metadata exists and is a
                    ' data edit; otherwise this error is logged and thrown.
                    Dim ex As New Exception(System.String.Format(CultureInfo.CurrentCulture, "Das Child muss ein DataEdit oder ein MasterDetail mit dem Master als DataEdit sein. Funktionsname {0}, Childname: {1}", func.Name, DirectCast(part, DataContainer).KeyValue))
                    TraceLog.Logger.LogError(ex)
                    Throw ex
                End If
                ' In the master-detail case, the data-edit metadata is the master's Instance and
                ' not a separately loaded part.
                dataEditMeta = DirectCast(masterDetail.MasterMetadata.Instance, DataEditPart)
            ElseIf part.Type.Value = PartType.Dataedit Then
                dataEditMeta = DirectCast(part, DataEditPart)
            Else
                Dim ex As New Exception(System.String.Format(CultureInfo.CurrentCulture, "Das Child muss ein DataEdit oder ein MasterDetail mit dem Master als DataEdit sein. Funktionsname {0}, Childname: {1}", func.Name, DirectCast(part, DataContainer).KeyValue))
                TraceLog.Logger.LogError(ex)
                Throw ex
            End If

        End Sub

    End Class
End Namespace
