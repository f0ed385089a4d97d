''' <summary>
''' Contract of the remoting service that PriveTor publishes (RemotingLibrary.LibraryExposed).
''' The PDM client add-in and RemotingLibrary both reference this assembly.
''' </summary>
Public Interface IRemoteLib
    ReadOnly Property OLMandator As String
    ReadOnly Property OLDatabase As String
    ReadOnly Property OLUsername As String
    ReadOnly Property OLPassword As String
    ReadOnly Property OLGUID As String
    ReadOnly Property Version As String
    ReadOnly Property Title As String
    ReadOnly Property Description As String

    Function OLCoreConnector() As Boolean
    Function SetData(ByVal paramHashtable As System.Collections.Hashtable, ByRef ReturnHashtable As System.Collections.Hashtable) As Boolean
    Function GetData() As Boolean
End Interface
