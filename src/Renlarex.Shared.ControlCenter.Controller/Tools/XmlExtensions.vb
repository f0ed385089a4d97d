' Small XML DOM helpers: a typed cast for nodes, plus shortcuts that create and append a text node
' or a top-level element. Each returns quietly on null input.
#Region "Imports"

Imports System.Runtime.CompilerServices
Imports System.Xml

#End Region

Namespace Tools

    Friend Module XmlExtensions

#Region "XmlNode"

        ''' <summary>
        ''' Returns node typed as T, or Nothing when node is Nothing or of another type.
        ''' </summary>
        <Extension()>
        Public Function [TryCast](Of T As {XmlNode})(node As XmlNode) As T
            If node Is Nothing Then Return Nothing
            If Not TypeOf node Is T Then Return Nothing
            Return node
        End Function

#End Region

#Region "XmlElement"

        <Extension()>
        Public Sub AddTextValue(parent As XmlElement, value As String)
            If parent Is Nothing Then Exit Sub

            Dim data As XmlText = parent.OwnerDocument.CreateTextNode(value)
            parent.AppendChild(data)
        End Sub

#End Region

#Region "XmlDocument"

        <Extension()>
        Public Function CreateChildElement(parent As XmlDocument, name As String) As XmlElement
            ' A null document or an empty name returns Nothing. Otherwise the new element is
            ' appended directly to the document.
            If parent Is Nothing OrElse String.IsNullOrEmpty(name) Then Return Nothing

            Dim element As XmlElement = parent.CreateElement(name)
            parent.AppendChild(element)
            Return element
        End Function

#End Region

    End Module

End Namespace
