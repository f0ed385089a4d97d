Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Data.Configuration
Imports Renlarex.OfficeLine.Data.Devices
Imports Renlarex.OfficeLine.Shared

Namespace BusinessIntelligence

    ''' <summary>
    ''' Maintains which BI cube dimensions a class field of the application feeds: the rows of
    ''' USysBICubeClassField (CubeID, OLClass, Field, XMLMusterDimension, Selected) in the mandant
    ''' database set through <see cref="MainDevice"/>. The dimension patterns of a cube come from
    ''' USysBICorrelation. The COM facade's BIUpdate classes forward to this class.
    ''' </summary>
    Public Class BIUpdate

        Private _mainDevice As MainDevice

        ''' <summary>
        ''' The mandant database the cube definitions are kept in.
        ''' </summary>
        Public Property MainDevice As MainDevice
            Get
                Return _mainDevice
            End Get
            Set(value As MainDevice)
                _mainDevice = value
            End Set
        End Property

        ''' <summary>
        ''' Opens the BI template: the data source the BI application (ApplicationToken.BI) is set
        ''' up with. bMessage (a message in the message list) is not supported and comes back False.
        ''' Returns Nothing when no data source is set up for the BI application.
        ''' </summary>
        Public Shared Function OpenTemplate(ByRef bMessage As Boolean, ByVal behavior As DeviceBehavior) As IGenericDevice
            bMessage = False
            Dim dataSources As New PublicDataSourcesSettingsManager()
            If Not dataSources.Load(ApplicationToken.BI) OrElse dataSources.Count = 0 Then
                Return Nothing
            End If
            Return New ApplicationDevice(dataSources(0), DataConfigProvider.GetConnectionSettings(), behavior)
        End Function

        ''' <summary>
        ''' Enters the dimensions of the given cubes (IDs separated by commas or semicolons) that
        ''' USysBICorrelation holds for sTable as cube definitions of the class field, not selected.
        ''' Definitions that already exist stay as they are. True when every cube ID was a number and
        ''' all statements ran.
        ''' </summary>
        Public Function TryInsertCubes(ByVal sClasse As String, ByVal sField As String, ByVal sTable As String, ByVal sCubesIDs As String) As Boolean
            For Each cubeText As String In sCubesIDs.Split(New Char() {","c, ";"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim cubeId As Integer
                If Not Integer.TryParse(cubeText.Trim(), cubeId) Then
                    Return False
                End If
                Dim command As IGenericCommand = _mainDevice.GenericConnection.CreateSqlStringCommand()
                command.CommandText = "INSERT INTO USysBICubeClassField (CubeID, OLClass, Field, XMLMusterDimension, Selected) " &
                    "SELECT c.CubeID, @OLClass, @Field, c.XMLMusterDimension, 0 FROM USysBICorrelation c " &
                    "WHERE c.CubeID = @CubeID AND c.SQLTableName = @SQLTableName AND NOT EXISTS " &
                    "(SELECT 1 FROM USysBICubeClassField f WHERE f.CubeID = c.CubeID AND f.OLClass = @OLClass " &
                    "AND f.Field = @Field AND f.XMLMusterDimension = c.XMLMusterDimension)"
                command.AppendInParameter("OLClass", GetType(String), sClasse)
                command.AppendInParameter("Field", GetType(String), sField)
                command.AppendInParameter("CubeID", GetType(Integer), cubeId)
                command.AppendInParameter("SQLTableName", GetType(String), sTable)
                If Not command.TryExecuteNonQuery().State.IsSucceeded Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Selects or deselects one dimension of a cube for the class field. True when the
        ''' definition exists and was updated.
        ''' </summary>
        Public Function TryUpdateCubes(ByVal lCubeID As Integer, ByVal bSelected As Boolean, ByVal sXMLMusterDimension As String, ByVal sField As String, ByVal sClasse As String) As Boolean
            Dim command As IGenericCommand = _mainDevice.GenericConnection.CreateSqlStringCommand()
            command.CommandText = "UPDATE USysBICubeClassField SET Selected = @Selected " &
                "WHERE CubeID = @CubeID AND XMLMusterDimension = @XMLMusterDimension AND Field = @Field AND OLClass = @OLClass"
            command.AppendInParameter("Selected", GetType(Boolean), bSelected)
            command.AppendInParameter("CubeID", GetType(Integer), lCubeID)
            command.AppendInParameter("XMLMusterDimension", GetType(String), sXMLMusterDimension)
            command.AppendInParameter("Field", GetType(String), sField)
            command.AppendInParameter("OLClass", GetType(String), sClasse)
            Dim result As GenericCommandExecuteResult = command.TryExecuteNonQuery()
            Return result.State.IsSucceeded AndAlso result.State.ItemsAffected > 0
        End Function

        ''' <summary>
        ''' Deletes every cube definition of the class field.
        ''' </summary>
        Public Sub DeleteCubes(ByRef sClasse As String, ByRef sField As String)
            Dim command As IGenericCommand = _mainDevice.GenericConnection.CreateSqlStringCommand()
            command.CommandText = "DELETE FROM USysBICubeClassField WHERE OLClass = @OLClass AND Field = @Field"
            command.AppendInParameter("OLClass", GetType(String), sClasse)
            command.AppendInParameter("Field", GetType(String), sField)
            command.ExecuteNonQuery()
        End Sub

    End Class

End Namespace
