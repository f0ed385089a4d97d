' Upgrades an XML DataEdit configuration in place from layout version 1 to layout version 2.
' UpgradeLayout_From1To2 checks the document, reads the current item count and dispatches by
' configuration type to a pass that re-parents, retypes or drops item elements. That pass then
' adds new group and panel items through the Create helpers, which share the count by reference so
' each new item gets the next "ItemN" name. Afterwards the version property is set to "2" and
' ReOrderItems rebuilds the Items node depth-first via the recursive MoveItems, renumbering every
' item from Item1. The type pass has to run first, because the rebuilt order follows the
' ParentName values it writes.
Option Strict On
Option Explicit On
Option Compare Binary

Imports System.Xml
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.ControlCenter.Controller.Tools

''' <summary>
''' Enthält Methoden zum Upgrade von DataEdit-Konfigurationen.
''' </summary>
Public NotInheritable Class ConfigUpgrade

    ''' <summary>
    ''' Private constructor: every member is Shared, so the class is not meant to be instantiated.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Führt das Upgrade von der Layout-Version 1 auf die Layout-Version 2 durch.
    ''' </summary>
    ''' <param name="xmlDoc">Die Konfiguration.</param>
    ''' <returns>True, wenn die Konfiguration erfolgreich geupgradet wurde, ansonsten False.</returns>
    ''' <remarks>Es kann davon ausgegangen werden, dass die Konfiguration mit nur ein einer Liste bzw. einem Formular erstellt wurde.</remarks>
    Public Shared Function UpgradeLayout_From1To2(ByVal xmlDoc As XmlDocument) As Boolean
        If xmlDoc Is Nothing Then Return False

        ' Only Invalid stops the upgrade; a valid type other than the two handled in the Select
        ' Case gets no item changes but is still stamped with version 2 and reordered.
        Dim type = xmlDoc.GetConfigType()
        If type = ConfigType.Invalid Then
            TraceLog.Logger.LogError("DataEdit.UpgradeLayout_From1To2: Die Ermittlung des Konfigurationstyps ist fehlgeschlagen oder es wurde ein unbekannter Konfigurationstyp ermittelt.")
            Return False
        End If

        Dim itemsNode = xmlDoc.GetItemsElement()
        If itemsNode Is Nothing Then
            TraceLog.Logger.LogError("DataEdit.UpgradeLayout_From1To2: Die Ermittlung des Items-Knotens ist fehlgeschlagen.")
            Return False
        End If
        ' count is the base number for new "ItemN" names. It comes from the Items node's "value"
        ' attribute when that parses as an integer, otherwise from the child node count; with
        ' value="12" the first new item becomes Item13.
        Dim count As Integer
        Dim countAttribute = itemsNode.GetAttribute("value")
        If String.IsNullOrEmpty(countAttribute) OrElse Not Integer.TryParse(countAttribute, count) Then
            count = itemsNode.ChildNodes.Count
        End If

        Select Case type

            Case ConfigType.WawiErfassung : UpgradeWawiErfassung(itemsNode, count)
            Case ConfigType.Stammdaten : UpgradeStammdaten(itemsNode, count)

        End Select

        ' Three cases: no version property yet (one is created with text "2"), an empty property
        ' (treated as null), or a property that already has content.
        Dim layoutVersionNode = xmlDoc.GetLayoutVersionNode()
        If layoutVersionNode Is Nothing Then
            Dim elem = xmlDoc.CreateChildElement("property")
            elem.SetAttribute("name", "#LayoutVersion")
            elem.AddTextValue("2")
        Else
            ' An empty property carries the isnull marker; it is dropped because the node now
            ' holds a value.
            If layoutVersionNode.ChildNodes.Count = 0 Then
                layoutVersionNode.RemoveAttribute("isnull")
                layoutVersionNode.AddTextValue("2")
            Else
                ' Assumes the first child is the text node and overwrites its value in place.
                layoutVersionNode.ChildNodes(0).TryCast(Of XmlText)().Value = "2"
            End If
        End If

        ' Runs last, after all ParentName values have been rewritten, since the new item order is
        ' derived from them.
        ReOrderItems(xmlDoc)

        Return True
    End Function

    ''' <summary>
    ''' Rewrites a WawiErfassung item tree by name and parent rules, then inserts LayoutEditGroup,
    ''' LayoutDetailGroup and one detail page per detail group found.
    ''' </summary>
    Private Shared Sub UpgradeWawiErfassung(ByVal itemsNode As XmlElement, ByRef count As Integer)
        If itemsNode Is Nothing Then Return
        Dim X As New List(Of XmlElement)
        Dim details As New List(Of String)
        ' The If/ElseIf order matters: an item whose parent is LayoutRootGroup is only
        ' re-parented, even if its name also matches one of the later suffix rules.
        For Each elem As XmlElement In itemsNode
            Dim parentName = elem.GetParentName()
            Dim name = elem.GetName()
            If parentName = "LayoutRootGroup" Then
                elem.SetParentName("LayoutEditGroup")
            ElseIf name = "LayoutRootGroup" Then
                elem.SetTypeName("LayoutGroup")
                elem.RemoveChildElementWithNameAttribute("TabContentCacheMode")

            ElseIf name.EndsWith("_DetailGroup") Then
                ' Example: "Order_DetailGroup" gives pageName "Order" and parent
                ' "Order_DetailPage", which is exactly the Name that CreateDetailPageNode later
                ' gives the new panel built from prefix "Order_".
                Dim pageName = name.Substring(0, name.Length - "_DetailGroup".Length)
                elem.SetParentName(pageName + "_DetailPage")
                elem.SetTextOfChildNodeWithAttributeName("Margin", "0,5,0,0")
                elem.RemoveChildElementWithNameAttribute("Background")
                details.Add(pageName)

            ElseIf name.EndsWith("_MainGroup") Then
                Dim pageName = name.Substring(0, name.Length - "_MainGroup".Length)
                elem.SetParentName(pageName + "_Page")
                elem.SetTextOfChildNodeWithAttributeName("Margin", "3,0,0,0")

            ElseIf name.Contains("_KopfScroll_") OrElse
                    name.Contains("_KopfDetailsScroll_") OrElse
                    name.Contains("_DetailSplitterGroup_") OrElse
                    name.EndsWith("_KopfScroll") OrElse
                    name.EndsWith("_KopfDetailsScroll") OrElse
                    name.EndsWith("_DetailSplitterGroup") OrElse
                    name.EndsWith("_RootGroup") Then
                ' Items are only collected here and removed after the loop, because removing
                ' children of itemsNode while For Each enumerates it would disturb the
                ' enumeration.
                X.Add(elem)

            End If
        Next
        For Each elem In X
            itemsNode.RemoveChild(elem)
        Next
        ' Each Create call increments count before use: with count 12 the edit group becomes
        ' Item13, the detail group Item14, and the detail pages Item15 onward in the order their
        ' detail groups were met.
        CreateLayoutEditGroup(itemsNode, "LayoutRootGroup", count)
        CreateLayoutDetailGroup(itemsNode, "LayoutEditGroup", count)
        For Each name In details
            CreateDetailPageNode(itemsNode, name + "_", "LayoutDetailGroup", count)
        Next
    End Sub

    ''' <summary>
    ''' Same scheme as UpgradeWawiErfassung for Stammdaten, but without detail groups; it adds a
    ''' ListPanel and the LayoutEditGroup instead.
    ''' </summary>
    Private Shared Sub UpgradeStammdaten(ByVal itemsNode As XmlElement, ByRef count As Integer)
        If itemsNode Is Nothing Then Return
        Dim X As New List(Of XmlElement)
        Dim name, parentName As String
        For Each elem As XmlElement In itemsNode
            parentName = elem.GetParentName()
            name = elem.GetName()
            ' As in the WawiErfassung pass, the parent rule is checked first, so children of
            ' LayoutRootGroup are moved under LayoutEditGroup.
            If parentName = "LayoutRootGroup" Then
                elem.SetParentName("LayoutEditGroup")
            ElseIf name = "LayoutRootGroup" Then
                elem.SetTypeName("LayoutGroup")
                elem.RemoveChildElementWithNameAttribute("TabContentCacheMode")

            ElseIf name.EndsWith("_MainGroup") Then
                ' Unlike the WawiErfassung pass, main groups lose their Margin, GroupBorderStyle
                ' and Orientation properties instead of getting a new margin.
                Dim pageName = name.Substring(0, name.Length - "_MainGroup".Length)
                elem.SetParentName(pageName + "_Page")
                elem.RemoveChildElementWithNameAttribute("Margin")
                elem.RemoveChildElementWithNameAttribute("GroupBorderStyle")
                elem.RemoveChildElementWithNameAttribute("Orientation")

            ElseIf name.EndsWith("_RootGroup") Then
                X.Add(elem)
            End If
        Next
        For Each elem In X
            itemsNode.RemoveChild(elem)
        Next
        ' The list panel is created first and so takes the first new number, count + 1; the edit
        ' group gets count + 2.
        CreateListPanel(itemsNode, count)
        CreateLayoutEditGroup(itemsNode, "LayoutRootGroup", count)
    End Sub

    ''' <summary>
    ''' Builds the "LayoutEditGroup" DocumentGroup item under LayoutRootGroup, which receives the
    ''' items re-parented by the upgrade passes. A null parent throws here, whereas the upgrade
    ''' passes simply return.
    ''' </summary>
    Private Shared Sub CreateLayoutEditGroup(ByVal parent As XmlElement, ByVal insertBehindName As String, ByRef index As Integer)
        If parent Is Nothing Then Throw New ArgumentNullException("parent")

        ' Incrementing before use leaves the caller's counter at the last number handed out, so
        ' the next Create call continues without a gap or duplicate.
        index += 1
        Dim elem = parent.CreateChildElement("property", insertBehindName)
        elem.SetAttribute("name", "Item" & index)
        elem.SetAttribute("isnull", "true")
        elem.SetAttribute("iskey", "true")

        Dim child = elem.CreateChildElement("property")
        child.SetAttribute("name", "AllowSizing")
        child.AddTextValue("false")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "ItemHeight")
        child.AddTextValue("2*")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "SerializableDockSituation")
        child.SetAttribute("iskey", "true")
        child.SetAttribute("value", "0")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "SerializationInfo")
        child.SetAttribute("isnull", "true")
        child.SetAttribute("iskey", "true")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "TypeName")
        child.AddTextValue("DocumentGroup")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "ParentName")
        child.AddTextValue("LayoutRootGroup")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "ParentCollectionName")
        child.SetAttribute("isnull", "true")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "Name")
        child.AddTextValue("LayoutEditGroup")
    End Sub

    ''' <summary>
    ''' Builds the "LayoutDetailGroup" DocumentGroup item with width 0.3*. It is the parent named by
    ''' every panel from CreateDetailPageNode; its own ParentName is "LayoutRoot".
    ''' </summary>
    Private Shared Sub CreateLayoutDetailGroup(ByVal parent As XmlElement, ByVal insertBehindName As String, ByRef index As Integer)
        If parent Is Nothing Then Throw New ArgumentNullException("parent")

        index += 1
        Dim elem = parent.CreateChildElement("property", insertBehindName)
        elem.SetAttribute("name", "Item" & index)
        elem.SetAttribute("isnull", "true")
        elem.SetAttribute("iskey", "true")

        Dim child = elem.CreateChildElement("property")
        child.SetAttribute("name", "AllowSizing")
        child.AddTextValue("false")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "ItemWidth")
        child.AddTextValue("0.3*")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "SerializableDockSituation")
        child.SetAttribute("iskey", "true")
        child.SetAttribute("value", "0")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "SerializationInfo")
        child.SetAttribute("isnull", "true")
        child.SetAttribute("iskey", "true")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "TypeName")
        child.AddTextValue("DocumentGroup")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "ParentName")
        child.AddTextValue("LayoutRoot")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "ParentCollectionName")
        child.SetAttribute("isnull", "true")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "Name")
        child.AddTextValue("LayoutDetailGroup")
    End Sub

    ''' <summary>
    ''' Builds a DocumentPanel named prefix &amp; "DetailPage" under LayoutDetailGroup. The prefix
    ''' must already include its trailing underscore, as UpgradeWawiErfassung passes it.
    ''' </summary>
    Private Shared Sub CreateDetailPageNode(ByVal parent As XmlElement, ByVal prefix As String, ByVal insertBehindName As String, ByRef index As Integer)
        If parent Is Nothing Then Throw New ArgumentNullException("parent")

        index += 1
        Dim elem = parent.CreateChildElement("property", insertBehindName)
        elem.SetAttribute("name", "Item" & index)
        elem.SetAttribute("isnull", "true")
        elem.SetAttribute("iskey", "true")

        Dim child = elem.CreateChildElement("property")
        child.SetAttribute("name", "SerializableFloatingBounds")
        child.AddTextValue("0,0,0,0")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "SerializableFloatingOffset")
        child.AddTextValue("0,0")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "SerializableDockSituation")
        child.SetAttribute("iskey", "true")
        child.SetAttribute("value", "0")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "SerializationInfo")
        child.SetAttribute("isnull", "true")
        child.SetAttribute("iskey", "true")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "ShowCaption")
        child.AddTextValue("true")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "TypeName")
        child.AddTextValue("DocumentPanel")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "ParentName")
        child.AddTextValue("LayoutDetailGroup")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "ParentCollectionName")
        child.SetAttribute("isnull", "true")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "Name")
        child.AddTextValue(prefix & "DetailPage")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "SerializableMDIBounds")
        child.AddTextValue("0,0,NaN,NaN")
    End Sub

    ''' <summary>
    ''' Builds the "ListPanel" LayoutPanel under LayoutRootGroup, with star height, sizing allowed
    ''' and MinHeight 50. No insertBehindName is passed to CreateChildElement here, unlike the other
    ''' Create helpers.
    ''' </summary>
    Private Shared Sub CreateListPanel(ByVal parent As XmlElement, ByRef index As Integer)
        If parent Is Nothing Then Throw New ArgumentNullException("parent")

        index += 1
        Dim elem = parent.CreateChildElement("property")
        elem.SetAttribute("name", "Item" & index)
        elem.SetAttribute("isnull", "true")
        elem.SetAttribute("iskey", "true")

        Dim child = elem.CreateChildElement("property")
        child.SetAttribute("name", "SerializableFloatingBounds")
        child.AddTextValue("0,0,0,0")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "SerializableFloatingOffset")
        child.AddTextValue("0,0")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "ShowBorder")
        child.AddTextValue("false")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "AllowSizing")
        child.AddTextValue("true")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "ItemHeight")
        child.AddTextValue("*")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "SerializableDockSituation")
        child.SetAttribute("iskey", "true")
        child.SetAttribute("value", "0")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "SerializationInfo")
        child.SetAttribute("isnull", "true")
        child.SetAttribute("iskey", "true")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "TypeName")
        child.AddTextValue("LayoutPanel")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "ParentName")
        child.AddTextValue("LayoutRootGroup")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "ParentCollectionName")
        child.SetAttribute("isnull", "true")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "Name")
        child.AddTextValue("ListPanel")

        child = elem.CreateChildElement("property")
        child.SetAttribute("name", "MinHeight")
        child.AddTextValue("50")
    End Sub

    ''' <summary>
    ''' Rebuilds the Items node so that items appear parent-before-children and are numbered
    ''' consecutively from Item1.
    ''' </summary>
    Private Shared Sub ReOrderItems(ByVal xmlDoc As XmlDocument)
        Dim itemsNode = xmlDoc.GetItemsElement
        If itemsNode Is Nothing Then Return

        ' A fresh Items element is built beside the old one, because MoveItems removes each item
        ' from the old node as it appends the copy; the old node is discarded at the end.
        Dim itemsTemp = itemsNode.ParentNode.TryCast(Of XmlElement)().CreateChildElement("property")
        itemsTemp.SetAttribute("name", "Items")
        itemsTemp.SetAttribute("iskey", "true")
        ' Starting at 0 makes the first root item Item1, since MoveItems increments before naming.
        Dim startIndex = 0
        MoveItems(itemsNode, Nothing, itemsTemp, startIndex)

        ' Whatever remains was never reached from a root, for example children whose ParentName
        ' names an item removed by the upgrade pass. These are appended in their current order,
        ' numbered after the moved items.
        If itemsNode.ChildNodes.Count > 0 Then
            For Each elem As XmlElement In itemsNode.ChildNodes.Cast(Of XmlElement)().ToList()
                startIndex += 1
                itemsNode.RemoveChild(elem)
                elem.SetAttribute("name", "Item" & startIndex)
                itemsTemp.AppendChild(elem)
            Next
        End If
        ' The new count goes into "value", the attribute UpgradeLayout_From1To2 reads as the base
        ' for new item numbers.
        itemsTemp.SetAttribute("value", itemsTemp.ChildNodes.Count.ToString())

        itemsNode.ParentNode.RemoveChild(itemsNode)
    End Sub

    ''' <summary>
    ''' Seiteneffekt sind die Indizes, was die Funktion recursiv macht.
    ''' </summary>
    ''' <param name="source">Quellelement, in dem nach Items mit fromParent gesucht wird.</param>
    ''' <param name="fromParent">Wenn leer, dann wird nach den Wurzelelementen gesucht (isnull="true").</param>
    ''' <param name="destination">Das Zielelement, an das die gefundenen Items angehangen werden.</param>
    ''' <param name="startIndex">Der Startindex. Der Index, der beim EIntrag des 1. Items verwendet wird.</param>
    ''' <returns>True, wenn min. ein Item kopiert wurde, ansonsten False.</returns>
    Private Shared Function MoveItems(ByVal source As XmlElement, ByVal fromParent As String, ByVal destination As XmlElement, ByRef startIndex As Integer) As Boolean
        Dim name As String
        ' Each pass picks the lowest-numbered remaining item whose parent is fromParent and moves
        ' it, then recurses on its name before taking the next sibling. Trace: root Item5 "A",
        ' Item2 and Item3 under "A", Item7 under Item2's name "B": Item5 becomes Item1, Item2
        ' becomes Item2, Item7 becomes Item3, Item3 becomes Item4.
        Do
            Dim items As XmlNodeList
            If String.IsNullOrEmpty(fromParent) Then
                ' With no fromParent, roots are the items whose ParentName property is marked
                ' isnull='true'.
                items = source.SelectNodes("property/property[@name='ParentName' and @isnull = 'true']/..")
            Else
                items = source.SelectNodes("property/property[@name='ParentName' and text() = '" & fromParent & "']/..")
            End If
            ' This is the loop's only exit. Each pass removes one match from source, so a level's
            ' loop ends once all its items have moved.
            If items Is Nothing OrElse items.Count = 0 Then Return False

            ' Sorting by the number after "Item" puts Item10 after Item9 rather than after Item1.
            ' Every matched name must be "Item" followed by an integer, or CInt throws.
            Dim ordered = items.Cast(Of XmlElement)().OrderBy(Function(x) CInt(x.GetAttribute("name").Substring("Item".Length)))
            startIndex += 1
            ' The Name is read before the element is removed, because the recursion needs it to
            ' find this item's children.
            name = ordered(0).GetName()
            source.RemoveChild(ordered(0))
            ' A deep clone of the removed element, renamed, is what ends up in destination.
            Dim elem As XmlElement = CType(ordered(0).CloneNode(True), XmlElement)
            elem.SetAttribute("name", "Item" & startIndex)
            destination.AppendChild(elem)

            ' Recursing before the next loop pass gives the depth-first order. The shared ByRef
            ' startIndex keeps numbers unique across all levels.
            MoveItems(source, name, destination, startIndex)
        Loop

    End Function

End Class
