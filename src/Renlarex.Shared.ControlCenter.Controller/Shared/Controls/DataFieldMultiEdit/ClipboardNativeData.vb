' Clipboard payload for multi-data editing. It carries the container name, the field name and a
' list of DataContainers, each stored as a byte array produced by DataContainerBinarySerializer.
' AddDataContainer serializes and appends, and GetDataContainers deserializes in the same order.
' Name builds an identifier from a fixed prefix, the container name and the field name, separated
' by '|'.
Imports System.IO
Imports Renlarex.Core.Data
Imports Renlarex.Shared.SData.Serialization
Imports System.Xml.Serialization

Namespace [Shared].Controls.DataFieldMultiEdit
<Serializable()>
<XmlRoot("Main")>
Friend Class ClipboardNativeData
    Public Sub New(fullContainerName As String, fieldname As String)
        Me.ContainerName = fullContainerName
        Me.Fieldname = fieldname
        ' The list starts empty so AddDataContainer can append straight away.
        NativeData = New List(Of Byte())()
    End Sub

    Public Property NativeData() As List(Of Byte())
        Get
            Return m_NativeData
        End Get
        Set(value As List(Of Byte()))
            m_NativeData = value
        End Set
    End Property
    Private m_NativeData As List(Of Byte())

    Public Property ContainerName() As String
        Get
            Return m_ContainerName
        End Get
        Set(value As String)
            m_ContainerName = value
        End Set
    End Property
    Private m_ContainerName As String

    Public Property Fieldname() As String
        Get
            Return m_Fieldname
        End Get
        Set(value As String)
            m_Fieldname = value
        End Set
    End Property
    Private m_Fieldname As String

    Public ReadOnly Property Name As String
        Get
            ' With container "Orders" and field "Qty", this gives
            ' "Renlarex_OfficeLine_MultiDataEdit|Orders|Qty".
            Return "Renlarex_OfficeLine_MultiDataEdit|" & Me.ContainerName & "|" & Me.Fieldname
        End Get
    End Property

    Public Sub AddDataContainer(container As DataContainer)
        NativeData.Add(DataContainerToBinary(container))
    End Sub

    Public Function GetDataContainers() As List(Of DataContainer)
        Dim ResultDataContainer As New List(Of DataContainer)
        ' Each call deserializes anew and returns fresh DataContainer objects, in the order they
        ' were added.
        For Each binData In NativeData
            ResultDataContainer.Add(DataContainerFromBinary(binData))
        Next
        Return ResultDataContainer
    End Function

    Private Function DataContainerToBinary(container As DataContainer) As Byte()
        Dim serializer As New DataContainerBinarySerializer
        Using FrameworkStreamWrapper As New MemoryStream()
            serializer.WriteToStream(container, FrameworkStreamWrapper, Nothing)

            FrameworkStreamWrapper.Seek(0, SeekOrigin.Begin)
            ' ToArray copies the stream's whole contents into a new array, which stays valid after
            ' the stream is disposed.
            Dim Result = FrameworkStreamWrapper.ToArray()
            FrameworkStreamWrapper.Close()
            FrameworkStreamWrapper.Dispose()
            Return Result
        End Using
    End Function

    Private Function DataContainerFromBinary(bytes As Byte()) As DataContainer
        Dim serializer As New DataContainerBinarySerializer
        Using FrameworkStreamWrapper As New System.IO.MemoryStream(bytes)
            ' DirectCast throws InvalidCastException if the bytes deserialize to anything other
            ' than a DataContainer.
            Dim Result As DataContainer = DirectCast(serializer.ReadFromStream(FrameworkStreamWrapper, Nothing), DataContainer)
            FrameworkStreamWrapper.Close()
            FrameworkStreamWrapper.Dispose()
            Return Result
        End Using
    End Function

End Class
End Namespace
