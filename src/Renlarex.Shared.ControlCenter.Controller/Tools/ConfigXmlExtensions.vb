Imports System.Xml

Namespace Tools

    ''' <summary>
    '''     Hilfsmethoden für den Umgang mit übergebenen XML.
    ''' </summary>
    Friend Module ConfigXmlExtensions

        ''' <summary>
        '''     Liefert den Text der LayoutVersion.
        ''' </summary>
        ''' <param name="xmlDoc">Das zu untersuchende XmlDocument.</param>
        ''' <returns>Text des Knotens.</returns>
        <System.Runtime.CompilerServices.Extension>
        Public Function GetLayoutVersion(xmlDoc As XmlDocument) As String
            If xmlDoc Is Nothing Then Return Nothing
            ' Only a plain text node directly below the property counts; a missing, empty or CDATA
            ' value yields Nothing.
            Dim layoutVersionText = xmlDoc.SelectSingleNode("/XtraSerializer/property[@name='#LayoutVersion']/text()").TryCast(Of XmlText)()
            If layoutVersionText Is Nothing Then Return Nothing

            Return layoutVersionText.Value
        End Function

        ''' <summary>
        '''     Liefert das XmlElement der LayoutVersion.
        ''' </summary>
        ''' <param name="xmlDoc">Suchbedingung.</param>
        ''' <returns>XmlElement.</returns>
        <System.Runtime.CompilerServices.Extension>
        Public Function GetLayoutVersionNode(xmlDoc As XmlDocument) As XmlElement
            If xmlDoc Is Nothing Then Return Nothing
            ' The element is returned as is, even when it carries isnull="true" or has no text.
            Return xmlDoc.SelectSingleNode("/XtraSerializer/property[@name='#LayoutVersion']").TryCast(Of XmlElement)()
        End Function

        ''' <summary>
        '''     Liefert das XmlElement der Items-/Docking-Knoten.
        ''' </summary>
        ''' <param name="xmlDoc">Suchbedingung.</param>
        ''' <returns>XmlElement.</returns>
        <System.Runtime.CompilerServices.Extension>
        Public Function GetItemsElement(xmlDoc As XmlDocument) As XmlElement
            If xmlDoc Is Nothing Then Return Nothing
            ' Only the Items property directly below the root's $DockLayoutManager property
            ' counts; any other nesting yields Nothing.
            Return xmlDoc.SelectSingleNode("/XtraSerializer/property[@name='$DockLayoutManager']/property[@name='Items']").TryCast(Of XmlElement)()
        End Function

        ''' <summary>
        '''     Liefert den Text, welcher in den Knoteneines zugewiesenem Parentknotens den Namen von attributeValue besitzt.
        '''     /Root[@name='$DockLayoutManager']/FloatPanes/ctl/property[@name='ParentName'].
        ''' </summary>
        ''' <param name="parent">Ein vorhandenes parent-Element.</param>
        ''' <param name="attributeValue">Name, welchen die designierte Eigenschaft(name attribute) haben muss.</param>
        ''' <returns>Text einer Eigenschaft.</returns>
        <System.Runtime.CompilerServices.Extension>
        Public Function GetTextOfChildNodeWithAttributeName(parent As XmlElement, attributeValue As String) As String
            If parent Is Nothing OrElse String.IsNullOrEmpty(attributeValue) Then
                Return Nothing
            End If
            ' The name is placed inside a single-quoted XPath literal, so it must not contain an
            ' apostrophe. With several matching properties only the first in document order is
            ' read.
            Dim element = parent.SelectSingleNode("property[@name='" & attributeValue & "']").TryCast(Of XmlElement)()

            ' tja. Das xml enthält auch Properties, welcher den wert null haben. Das hat dann aber nichts mit z.B. <property name="Location"> zu tun,
            ' sondern hier verweist @name dann z.B. auf die Eigenschaft Location. So wie bei FloatLocation, FloatSize etc.
            ' In diesem Fall (Ein Attribut geht, kann aber auch andere Bedeutung haben -> null) soll "null" zurückgeliefert werden.
            If element Is Nothing Then
                Return Nothing
            End If
            ' GetAttribute gives an empty string when the attribute is absent, so only an explicit
            ' isnull="true", in any casing, marks the value as null.
            Dim value As String = element.GetAttribute("isnull")
            If (Not String.IsNullOrEmpty(value)) AndAlso value.Equals("true", StringComparison.InvariantCultureIgnoreCase) Then
                ' mache lieber explizit klar, dass hier wirklich null zurückgegeben werden soll!
                Return Nothing
            End If

            ' An empty property such as <property name="Name"></property> has no child, so an
            ' empty value reads as Nothing, never as an empty string.
            If (element.ChildNodes Is Nothing) OrElse (element.ChildNodes.Count = 0) Then
                Return Nothing
            End If
            ' Only the first child is read; a CDATA section or nested element in that place yields
            ' Nothing.
            If Not TypeOf element.ChildNodes(0) Is XmlText Then
                Return Nothing
            End If
            Return (element.ChildNodes(0).TryCast(Of XmlText)()).Value
        End Function

        ''' <summary>
        '''     Liefert den ParentName des designierten XmlElement.
        '''     /Root[@name='$DockLayoutManager']/FloatPanes/ctl/property[@name='ParentName'].
        ''' </summary>
        ''' <param name="parent">Ein vorhandenes parent-Element.</param>
        ''' <returns>Text einer Eigenschaft.</returns>
        <System.Runtime.CompilerServices.Extension>
        Public Function GetParentName(parent As XmlElement) As String
            Return parent.GetTextOfChildNodeWithAttributeName("ParentName")
        End Function

        ''' <summary>
        '''     Liefert den Name des designierten XmlElement.
        '''     /Root[@name='$DockLayoutManager']/FloatPanes/ctl/property[@name='ParentName'].
        ''' </summary>
        ''' <param name="parent">Ein vorhandenes parent-Element.</param>
        ''' <returns>Text einer Eigenschaft.</returns>
        <System.Runtime.CompilerServices.Extension>
        Public Function GetName(parent As XmlElement) As String
            Return parent.GetTextOfChildNodeWithAttributeName("Name")
        End Function

        ''' <summary>
        '''     Fügt dem xmlElement ein neues ChildElement mit der definierten eigenschaft hinzu.
        ''' </summary>
        ''' <param name="parent">Ein vorhandenes parent-Element.</param>
        ''' <param name="name">Name des Elements.</param>
        ''' <returns>Neu erzeuges XmlElement.</returns>
        <System.Runtime.CompilerServices.Extension>
        Public Function CreateChildElement(parent As XmlElement, name As String) As XmlElement
            ' Without a reference name the new element always goes after the last child.
            Return parent.CreateChildElement(name, Nothing)
        End Function

        ''' <summary>
        '''     Fügt dem xmlElement ein neues ChildElement mit der definierten eigenschaft hinter dem designierten Element hinzu.
        ''' </summary>
        ''' <param name="parent">Ein vorhandenes parent-Element.</param>
        ''' <param name="name">Name des Elements.</param>
        ''' <param name="insertBehind">Nach welchem anderen Element soll das neue Element eingefügt werden.</param>
        ''' <returns>Neu erzeuges XmlElement.</returns>
        <System.Runtime.CompilerServices.Extension>
        Public Function CreateChildElement(parent As XmlElement, name As String, insertBehind As String) As XmlElement
            ' Returns Nothing for a null parent or an empty name, so callers that chain onto the
            ' result must check it.
            If parent Is Nothing OrElse String.IsNullOrEmpty(name) Then Return Nothing

            Dim doc As XmlDocument = parent.OwnerDocument
            ' The element must come from the parent's own document, because a node created by
            ' another XmlDocument cannot be inserted here.
            Dim element As XmlElement = doc.CreateElement(name)
            If String.IsNullOrEmpty(insertBehind) Then
                parent.AppendChild(element)
            Else
                ' Finds the child property whose own Name property has exactly this text,
                ' case-sensitive, then steps back up to that child with "..". The name sits inside
                ' a single-quoted literal, so it must not contain an apostrophe.
                Dim parentToInsertAfter As XmlElement = parent.SelectSingleNode("property/property[@name='Name' and text() = '" & insertBehind & "']/..").TryCast(Of XmlElement)()
                ' An unknown reference name falls back to appending at the end rather than
                ' failing.
                If parentToInsertAfter Is Nothing Then
                    parent.AppendChild(element)
                Else
                    parent.InsertAfter(element, parentToInsertAfter)
                End If
            End If
            Return element
        End Function

        ''' <summary>
        '''     Setzt den Text, welcher in den Knoten eines zugewiesenem Parentknotens den Namen von attributeValue besitzt.
        '''     /Root[@name='$DockLayoutManager']/FloatPanes/ctl/property[@name='ParentName'].
        ''' </summary>
        ''' <param name="parent">Ein vorhandenes parent-Element.</param>
        ''' <param name="attributeValue">Name, welchen die designierte Eigenschaft(name attribute) haben muss.</param>
        ''' <param name="value">Neuer Text der Eigenschaft.</param>
        <System.Runtime.CompilerServices.Extension>
        Public Sub SetTextOfChildNodeWithAttributeName(parent As XmlElement, attributeValue As String, value As String)
            If parent Is Nothing OrElse String.IsNullOrEmpty(attributeValue) Then Return
            ' Same lookup rule as the reader: the first match only, and the name must not contain
            ' an apostrophe.
            Dim element As XmlElement = parent.SelectSingleNode("property[@name='" & attributeValue & "']").TryCast(Of XmlElement)()
            If element Is Nothing Then
                ' A missing property is added after the last existing child.
                Dim newElement As XmlElement = parent.CreateChildElement("property")
                newElement.SetAttribute("name", attributeValue)
                newElement.AddTextValue(value)
            Else
                ' Removing isnull is required, because otherwise
                ' GetTextOfChildNodeWithAttributeName would keep returning Nothing despite the new
                ' text.
                Dim isNullAttribute As XmlAttribute = element.Attributes.GetNamedItem("isnull").TryCast(Of XmlAttribute)()
                If isNullAttribute IsNot Nothing Then
                    element.Attributes.Remove(isNullAttribute)
                End If
                If element.HasChildNodes Then
                    ' This assumes the first child is a text node; any other node type there makes
                    ' the cast throw InvalidCastException.
                    CType(element.ChildNodes(0), XmlText).Value = value
                Else
                    element.AppendChild(element.OwnerDocument.CreateTextNode(value))
                End If
            End If
        End Sub

        ''' <summary>
        '''     Setzt den ParentName des designierten XmlElement.
        '''     /Root[@name='$DockLayoutManager']/FloatPanes/ctl/property[@name='ParentName'].
        ''' </summary>
        ''' <param name="parent">Ein vorhandenes parent-Element.</param>
        ''' <param name="value">Neuer Text der Eigenschaft.</param>
        <System.Runtime.CompilerServices.Extension>
        Public Sub SetParentName(parent As XmlElement, value As String)
            parent.SetTextOfChildNodeWithAttributeName("ParentName", value)
        End Sub

        ''' <summary>
        '''     Setzt den TypeName des designierten XmlElement.
        '''     /Root[@name='$DockLayoutManager']/FloatPanes/ctl/property[@name='ParentName'].
        ''' </summary>
        ''' <param name="parent">Ein vorhandenes parent-Element.</param>
        ''' <param name="value">Neuer Text der Eigenschaft.</param>
        <System.Runtime.CompilerServices.Extension>
        Public Sub SetTypeName(parent As XmlElement, value As String)
            parent.SetTextOfChildNodeWithAttributeName("TypeName", value)
        End Sub

        ''' <summary>
        '''     Entfernt aus den XmlElement-Knoten das Ziel-XmlElement.
        '''     /Root[@name='$DockLayoutManager']/FloatPanes/ctl/property[@name='ParentName'].
        ''' </summary>
        ''' <param name="parent">Ein vorhandenes parent-Element.</param>
        ''' <param name="attributeValue">Name, welchen die designierte Eigenschaft(name attribute) haben muss.</param>
        ''' <returns>Ob erfolgreich.</returns>
        <System.Runtime.CompilerServices.Extension>
        Public Function RemoveChildElementWithNameAttribute(parent As XmlElement, attributeValue As String) As Boolean
            If parent Is Nothing OrElse String.IsNullOrEmpty(attributeValue) Then
                Return False
            End If

            ' Only the first matching property is removed; duplicates with the same name stay in
            ' place.
            Dim element = parent.SelectSingleNode("property[@name='" & attributeValue & "']").TryCast(Of XmlElement)()
            If element Is Nothing Then
                Return False
            End If
            parent.RemoveChild(element)
            Return True
        End Function

        ''' <summary>
        '''     Erzeugt ein neues XmlElement als ChildElement.
        '''     /Root[@name='$DockLayoutManager']/FloatPanes/ctl/property[@name='ParentName'].
        ''' </summary>
        ''' <param name="parent">Ein vorhandenes parent-Element.</param>
        ''' <param name="nodeName">Name des neuen Elements.</param>
        ''' <param name="attributeValue">Name der designierten Eigenschaft(name attribute).</param>
        ''' <param name="value">Text der designierten Eigenschaft.</param>
        ''' <returns>Das neue Element.</returns>
        <System.Runtime.CompilerServices.Extension>
        Public Function CreateChildElementWithNameAttribute(parent As XmlElement, nodeName As String, attributeValue As String, value As String) As XmlElement
            If parent Is Nothing OrElse String.IsNullOrEmpty(nodeName) OrElse String.IsNullOrEmpty(attributeValue) Then
                Return Nothing
            End If
            ' There is no check for an existing property with the same name, so this can create a
            ' duplicate, and the readers only ever see the first one.
            Dim element As XmlElement = parent.CreateChildElement(nodeName)
            element.SetAttribute("name", attributeValue)
            ' With an empty value no text node is written, which the reader later returns as
            ' Nothing.
            If Not String.IsNullOrEmpty(value) Then
                element.AddTextValue(value)
            End If
            Return element
        End Function


        ''' <summary>
        '''     Ermittelt den Typ der XML-Datei.
        ''' </summary>
        ''' <param name="xmlDoc"> Die zu untersuchende XmlDocument.  </param>
        <System.Runtime.CompilerServices.Extension>
        Public Function GetConfigType(xmlDoc As XmlDocument) As ConfigType
            If xmlDoc Is Nothing Then Return ConfigType.Invalid
            Dim xmlItemsElement = xmlDoc.GetItemsElement()
            If xmlItemsElement Is Nothing Then Return ConfigType.Invalid
            ' contains() is a case-sensitive substring test, so any panel whose Name includes
            ' "_DetailGroup" anywhere, e.g. "Order_DetailGroup2", marks the layout as document
            ' entry.
            Dim detailPanels As XmlNodeList = xmlItemsElement.SelectNodes("property/property[@name='Name' and contains(text(), '_DetailGroup')]")
            If detailPanels Is Nothing Then Return ConfigType.Invalid
            ' An Items element without any detail-group panel, including one with no panels at
            ' all, counts as master data.
            If detailPanels.Count = 0 Then Return ConfigType.Stammdaten
            Return ConfigType.WawiErfassung
        End Function

    End Module

End Namespace
