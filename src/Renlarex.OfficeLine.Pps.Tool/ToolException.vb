Option Explicit On
Option Strict On

''' <summary>
''' Ausnahmeklasse für das Pps.Tool-Namespace
''' </summary>
<Serializable> Public Class ToolException
   Inherits Renlarex.OfficeLine.Shared.OfficeLineException

#Region "Konstruktor"

   ''' <summary>
   ''' Erstellt eine neue Instanz von ToolException
   ''' </summary>
   Public Sub New()
      ' Without arguments the message is taken from the general error text in the resources.
      MyBase.New(My.Resources.Resources.AllgemeineErrorMeldung)
   End Sub

   ''' <summary>
   ''' Erstellt eine neue Instanz von ToolException
   ''' </summary>
   Public Sub New(ByVal message As String)
      MyBase.New(message)
   End Sub

   ''' <summary>
   ''' Erstellt eine neue Instanz von ToolException
   ''' </summary>
   Public Sub New(ByVal errorNumber As Integer, ByVal message As String)
      MyBase.New(errorNumber, message)
   End Sub

   ''' <summary>
   ''' Erstellt eine neue Instanz von ToolException
   ''' </summary>
   Public Sub New(ByVal message As String, ByVal innerException As Exception)
      MyBase.New(message, innerException)
   End Sub

   ''' <summary>
   ''' Erstellt eine neue Instanz von ToolException
   ''' </summary>
   Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
      ' Deserialization constructor. A Serializable exception needs it so the formatter can
      ' rebuild the instance, for example when it crosses an application domain boundary. Removing
      ' it breaks deserialization.
      MyBase.New(info, context)
   End Sub

#End Region

#Region "Öffentliche Methoden"

   ''' <summary>
   ''' Dient der Übertragung einer SerializationInfo-Instanz, die alle serialisierten Daten enthält, welche beim Scheitern der Ausnahme einer Prozedur berichtet werden. Außerdem werden Angaben bezüglich Quelle und Ziel der ausgelösten Ausnahme übertragen.
   ''' </summary>
   <System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.Demand, SerializationFormatter:=True)>
   Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)

      'Klassenbasis aufrufen
      MyBase.GetObjectData(info, context)

   End Sub

#End Region

End Class
