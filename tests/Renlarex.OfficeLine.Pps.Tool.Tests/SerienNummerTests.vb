Imports System.Reflection
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies
Imports System.Runtime.Serialization
Imports System.Threading
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Data.Devices
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Pps.Tool

Public Class SerienNummerTests

    ''' <summary>
    ''' The main device's connection: spSysTan counts up, the SELECT on the serial-number table
    ''' finds the numbers held in Vergeben.
    ''' </summary>
    Private NotInheritable Class SerienNrConnection
        Inherits GenericConnection

        Public Vergeben As HashSet(Of String)

        Private Sub New()
            MyBase.New(Nothing)
        End Sub

        Public Overrides Function CreateCommand(commandType As GenericCommandType, commandText As String, useEnhancedTimeout As Boolean) As IGenericCommand
            Dim nummer As String = Nothing
            Return Fake(Of IGenericCommand)(
                Function(m, a)
                    Select Case m
                        Case "set_CommandText" : commandText = CStr(a(0))
                        Case "get_CommandText" : Return commandText
                        Case "AppendInParameter" : If CStr(a(0)) = "Seriennummer" Then nummer = CStr(a(a.Length - 1))
                        Case "ExecuteReader"
                            Dim found As Boolean = commandText.Contains("FROM ELBELORLagerPlatzbuchungenSerienNr") AndAlso Vergeben.Contains(nummer)
                            Return Fake(Of IGenericReader)(Function(r, b) If(r = "get_HasRows", CObj(found), Nothing))
                    End Select
                    Return Nothing
                End Function)
        End Function

        Public Overrides Sub Open(namePasswordCredential As NamePasswordCredential)
        End Sub
        Public Overrides Sub Close()
        End Sub
        Public Overrides ReadOnly Property IsConnected As Boolean
        Public Overrides ReadOnly Property LastErrorNumber As GenericConnectionError
        Protected Overrides Sub BeginTransactionHandler()
        End Sub
        Protected Overrides Sub RollbackTransactionHandler()
        End Sub
        Protected Overrides Sub CommitTransactionHandler()
        End Sub
        Public Overrides Function GetParameterPlaceholder(fieldName As String) As String
            Return "@" & fieldName
        End Function
    End Class

    Private Shared Function Fake(Of T)(answer As Func(Of String, Object(), Object)) As T
        Return DirectCast(New Proxy(GetType(T), answer).GetTransparentProxy(), T)
    End Function

    Private NotInheritable Class Proxy
        Inherits RealProxy
        Private ReadOnly _answer As Func(Of String, Object(), Object)

        Public Sub New(type As Type, answer As Func(Of String, Object(), Object))
            MyBase.New(type)
            _answer = answer
        End Sub

        Public Overrides Function Invoke(msg As IMessage) As IMessage
            Dim c = DirectCast(msg, IMethodCallMessage)
            Return New ReturnMessage(_answer(c.MethodName, c.InArgs), Nothing, 0, c.LogicalCallContext, c)
        End Function
    End Class

    Private Shared Sub SetField(target As Object, type As Type, name As String, value As Object)
        type.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(target, value)
    End Sub

    Private Shared Function Uninitialized(Of T)() As T
        Dim item = DirectCast(FormatterServices.GetUninitializedObject(GetType(T)), T)
        GC.SuppressFinalize(item)
        Return item
    End Function

    ''' <summary>A Mandant with prefix/suffix settings, no periods, and a main device on <paramref name="vergeben"/>.</summary>
    Private Shared Function Mandant(praefix As String, suffix As String, vergeben As HashSet(Of String)) As Mandant
        Dim m = InMemoryMandant.Create(New Dictionary(Of Integer, String) From {
            {PropertyIds.PpsSeriennummerPraefix, praefix}, {PropertyIds.PpsSeriennummerSuffix, suffix}})

        Dim connection = Uninitialized(Of SerienNrConnection)()
        connection.Vergeben = vergeben
        Dim coordinator As New ExcludingTransactionCoordinator(True)
        SetField(coordinator, GetType(ExcludingTransactionCoordinator), "_currentConnection", connection)

        Dim device = Uninitialized(Of MainDevice)()
        SetField(device, GetType(GenericDevice), "_transactionCoordinator", coordinator)
        Dim cache = DirectCast(Activator.CreateInstance(GetType(DeviceCommandCache), BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {device}, Nothing), DeviceCommandCache)
        Dim tan As Integer = 0
        cache.Add("spSysTan", Fake(Of IGenericCommand)(Function(c, a) If(c = "ExecuteNonQuery", CObj(Interlocked.Increment(tan)), If(c = "GetParameterValue", CObj(tan), Nothing))))
        SetField(device, GetType(GenericDevice), "_commandCache", cache)
        SetField(m, GetType(Mandant), "_mainDevice", device)

        Dim perioden = Uninitialized(Of PeriodenManager)()
        SetField(perioden, GetType(PeriodenManager), "_loaded", True)
        SetField(perioden, GetType(PeriodenManager), "_perioden", Activator.CreateInstance(GetType(PeriodenCollection), BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {m.PropertyManager}, Nothing))
        SetField(m.GetType().GetField("_objectFactory", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(m), GetType(ObjectFactory), "_periodenManager", perioden)
        Return m
    End Function

    <Fact>
    Public Sub NextNumberFillsPlaceholdersSkipsTakenNumbersAndRefusesOver50Chars()
        ' Without periods the month is period 1 of the year: $M$ = "01".
        Dim m = Mandant("$A$/$J2$$M$-", "/$J4$/$P$/$FA$", New HashSet(Of String) From {"ART/2601-1/2026/PR/FA7", "ART/2601-2/2026/PR/FA7"})
        Dim s As New SerienNummer()
        Dim nummer As String = Nothing

        Assert.True(s.NächsteSeriennummerErmitteln(2026S, nummer, "ART", m, "PR", "FA7"))
        Assert.Equal("ART/2601-3/2026/PR/FA7", nummer)

        Assert.False(s.NächsteSeriennummerErmitteln(2026S, nummer, New String("X"c, 40), m, "PR", "FA7"))
        Assert.Equal(New String("X"c, 40) & "/2601-4/2026/PR/FA7", nummer)
    End Sub

End Class
