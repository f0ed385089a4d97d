' Loads part metadata and creates the matching part controls through the real-time data core from
' CoreFactory.GetCore, passing the host's AppInfo to every core call. Each method that uses the
' core checks IsInitialized first. When it isn't initialized, the metadata lookups and the
' UserPart overload of CreatePartControl return Nothing, and ResetPreviewConfiguration returns
' True without doing anything. The UserPart overload loads metadata, copies the user's title and
' layout onto it and passes it down to the metadata overloads. Those end in a Select Case that
' maps each part type to its concrete control class, with the elapsed time logged.
Imports System.Globalization
Imports Renlarex.Shared.ControlCenter.Export
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Core.Data
Imports Renlarex.Core.Diagnostics
Imports Renlarex.Core.Logging

''' <summary>
''' Implementation einer PartFactory (Erzeugung von part controls)
''' </summary>
Public Class PartFactory

#Region "Membervariables"

    ''' <summary>
    ''' Referenz auf das Host-Objekt
    ''' </summary>
    Private ReadOnly _host As IHost

#End Region

#Region "Constructor"

    ''' <summary>
    ''' The host is required because every created control and every core call needs it; a Nothing
    ''' host fails right away here rather than later on first use.
    ''' </summary>
    Public Sub New(host As IHost)

        If host Is Nothing Then
            Throw New ArgumentNullException(NameOf(host))
        End If

        _host = host

    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Liefert die technischen Mandatendaten zu einer Part (Standard)
    ''' </summary>
    ''' <param name="partName">Name der Part</param>
    ''' <returns>Technische Metadaten</returns>
    Public Function GetPartMetadata(partName As String) As Part

        Dim metaData As Part
        Dim _realTimeDataCore As IRealTimeDataCore

        metaData = Nothing
        _realTimeDataCore = CoreFactory.GetCore()

        ' With an uninitialized core the method returns Nothing instead of asking the core.
        If _realTimeDataCore.IsInitialized Then
            metaData = _realTimeDataCore.GetPart(partName, Nothing, _host.AppInfo)
        End If

        Return metaData

    End Function

    ''' <summary>
    ''' Liefert die technischen Mandatendaten zu einer Part (Standard)
    ''' </summary>
    ''' <param name="partName">Name der Part</param>
    ''' <param name="type">Part-Type</param>
    ''' <param name="returnNewInstance"></param>
    ''' <returns>Technische Metadaten</returns>
    Public Function GetPartMetadata(partName As String, type As Enumerations.PartType, returnNewInstance As Boolean) As Part

        Dim metaData As Part
        Dim _realTimeDataCore As IRealTimeDataCore

        metaData = Nothing
        _realTimeDataCore = CoreFactory.GetCore()

        If _realTimeDataCore.IsInitialized Then
            metaData = _realTimeDataCore.GetPart(partName, type, Nothing, _host.AppInfo)

            If metaData IsNot Nothing Then

                ' Cloning happens when the caller asks for a new instance or when the requested
                ' type is LinkPart or BrowserPart. Which Clone is used depends on the type the
                ' core returned, and only four types are covered. Example: type LinkPart with
                ' returnNewInstance False returns a LinkPart clone. A TreePart with
                ' returnNewInstance True returns the core's object itself.
                If returnNewInstance OrElse type = Enumerations.PartType.LinkPart OrElse type = Enumerations.PartType.BrowserPart Then
                    Select Case metaData.Type

                        Case Enumerations.PartType.ListPart
                            metaData = DirectCast(metaData, IDataContainerElement).Clone(Of ListPart)()

                        Case Enumerations.PartType.ChartPart
                            metaData = DirectCast(metaData, IDataContainerElement).Clone(Of ChartPart)()

                        Case Enumerations.PartType.BrowserPart
                            metaData = DirectCast(metaData, IDataContainerElement).Clone(Of BrowserPart)()

                        Case Enumerations.PartType.LinkPart
                            metaData = DirectCast(metaData, IDataContainerElement).Clone(Of LinkPart)()

                    End Select

                End If

            End If

        End If

        Return metaData

    End Function

    ''' <summary>
    ''' Liefert ein part control für die Anzeige/Verarbeitung
    ''' </summary>
    ''' <param name="part">UserPart</param>
    ''' <returns>part control</returns>
    Public Function CreatePartControl(part As UserPart) As IPartControl

        Dim metaData As Part
        Dim _realTimeDataCore As IRealTimeDataCore
        Dim partControl As IPartControl

        partControl = Nothing

        _realTimeDataCore = CoreFactory.GetCore()

        If _realTimeDataCore.IsInitialized Then
            ' part must not be Nothing, since Key and ConfigurationId are read from it directly.
            metaData = _realTimeDataCore.GetPart(part.Key, part.ConfigurationId, _host.AppInfo)

            If metaData IsNot Nothing Then
                ' The user's own title and layout overwrite the ones from the core, so the control
                ' shows the user's settings.
                metaData.Title = part.Title
                metaData.Layout = part.Layout

                ' Controls made from a user part are never previews and never masters.
                partControl = CreatePartControl(metaData, False)

            End If

        End If

        Return partControl

    End Function

    ''' <summary>
    ''' Liefert ein part control für die Anzeige/Verarbeitung
    ''' </summary>
    ''' <param name="metadata">Metadaten</param>
    ''' <param name="asPreview">Kenzeichnung ob das part control als preview angezeigt werden soll</param>
    ''' <returns>part control</returns>
    Public Function CreatePartControl(metadata As Part, asPreview As Boolean) As IPartControl
        ' A plain control is neither a master nor tied to master-detail metadata.
        Return CreatePartControl(metadata, asPreview, False, Nothing)
    End Function

    ''' <summary>
    ''' Liefert ein part control für die Anzeige/Verarbeitung
    ''' </summary>
    ''' <param name="metadata">Metadaten</param>
    ''' <param name="asPreview">Kenzeichnung ob das part control als preview angezeigt werden soll</param>
    ''' <returns>part control</returns>
    Public Function CreatePartControl(metadata As Part, asPreview As Boolean, isMaster As Boolean, mdtMetadata As MasterDetailPart) As IPartControl

        Dim partControl As IPartControl
        Dim watch As Int64

        If metadata Is Nothing Then
            Throw New ArgumentNullException(NameOf(metadata))
        End If

        partControl = Nothing
        ' The start time is taken before the type switch so that the time logged at the end covers
        ' the control's construction.
        watch = HighResolutionTimer.Now

        ' A drill-down window or dialog shows the part its metadata is (a ListPart as a list part,
        ' and so on); the type keeps its value in the metadata.
        Dim partType As Enumerations.PartType = metadata.Type.Value
        If partType = Enumerations.PartType.Dialog OrElse partType = Enumerations.PartType.Window Then
            ' When the class name isn't an enum member, TryParse fails and sets partType to the
            ' enum's default value, which then decides the Select below.
            [Enum].TryParse(metadata.GetType().Name, partType)
        End If

        ' A type with no case here leaves partControl as Nothing; the timing is still logged, with
        ' an empty title.
        Select Case partType

            Case Enumerations.PartType.ListPart
                partControl = New PartControls.List.ListPartControl(_host, CType(metadata, ListPart), asPreview)

            Case Enumerations.PartType.ChartPart
                partControl = New PartControls.Chart.ChartPartControl(_host, CType(metadata, ChartPart), asPreview)

            Case Enumerations.PartType.TreePart
                partControl = New PartControls.Tree.TreePartControl(_host, CType(metadata, TreePart), asPreview)

            Case Enumerations.PartType.BrowserPart
                partControl = New PartControls.Browser.BrowserPartControl(_host, CType(metadata, BrowserPart), asPreview)

            Case Enumerations.PartType.LinkPart
                partControl = New PartControls.Link.LinkPartControl(_host, CType(metadata, LinkPart), asPreview)

            Case Enumerations.PartType.MasterDetailPart
                partControl = New PartControls.MasterDetail.MasterDetailPartControl(_host, CType(metadata, MasterDetailPart), asPreview)

            Case Enumerations.PartType.DataEditPart
                partControl = New PartControls.DataEdit.DataEditPartControl(_host, CType(metadata, DataEditPart), asPreview)

            Case Enumerations.PartType.DataInfoPart
                partControl = New PartControls.DataInfo.DataInfoPartControl(_host, CType(metadata, DataInfoPart), asPreview)


            Case Enumerations.PartType.SelectionPart
                ' The selection control's constructor takes an extra argument that is always
                ' Nothing here.
                partControl = New PartControls.Selection.SelectionPartControl(_host, CType(metadata, SelectionPart), Nothing, asPreview)

            Case Enumerations.PartType.PivotPart
                partControl = New PartControls.Pivot.PivotGridPartControl(_host, CType(metadata, PivotPart), asPreview)

            Case Enumerations.PartType.DataSearchPart
                partControl = New PartControls.DataSearch.DataSearchPartControl(_host, CType(metadata, DataSearchPart), asPreview)

            Case Enumerations.PartType.ReportPart
                partControl = New PartControls.Report.ReportPartControl(_host, CType(metadata, ReportPart), asPreview)

        End Select

        ' The message is built in a lambda, so the string is only formatted when the logger
        ' actually uses it; the correlation id ties the timing to the host's session.
        TraceLog.Logger.LogTime("PartFactory_CreatePartControl", watch, Function() String.Format(CultureInfo.InvariantCulture, "Part erzeugen. Part '{0}' ", If(partControl IsNot Nothing, partControl.Title, "")), If(_host IsNot Nothing, _host.AppInfo.CorrelationId, ""))

        Return partControl

    End Function

    ''' <summary>
    ''' Returns True whether or not the core was initialized, so the result doesn't show whether a
    ''' reset took place.
    ''' </summary>
    Public Function ResetPreviewConfiguration() As Boolean

        Dim _rtdcore As IRealTimeDataCore

        _rtdcore = CoreFactory.GetCore()

        If _rtdcore.IsInitialized Then
            _rtdcore.ResetPreviewConfiguration(_host.AppInfo)
        End If

        Return True

    End Function

#End Region

End Class
