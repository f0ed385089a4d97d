Imports System.Runtime.CompilerServices
Imports Renlarex.Core.Data
Imports Renlarex.OfficeLine.Data

''' <summary>
''' Reads the host's code expects on sets and readers that the data layer does not offer itself.
''' </summary>
Friend Module DataExtensions

    ''' <summary>
    ''' The item with the key, like TryGetItem, but a missing key throws KeyNotFoundException
    ''' instead of giving Nothing.
    ''' </summary>
    <Extension>
    Public Function GetItemEx(Of T As {DataContainer, New})(ByVal items As DataContainerSet(Of T), ByVal keyValue As String) As T
        Dim item = items.TryGetItem(keyValue)
        If item Is Nothing Then
            Throw New KeyNotFoundException(String.Format("The set holds no item with the key '{0}'.", keyValue))
        End If
        Return item
    End Function

    ''' <summary>
    ''' The named column as a Byte (a tinyint column such as USysMenu.Image).
    ''' </summary>
    <Extension>
    Public Function GetByte(ByVal reader As IGenericReader, ByVal name As String) As Byte
        Return Convert.ToByte(reader.GetValue(name))
    End Function
End Module
