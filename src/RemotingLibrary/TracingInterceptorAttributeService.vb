Imports System.Runtime.Remoting.Activation
Imports System.Runtime.Remoting.Contexts
Imports System.Runtime.Remoting.Messaging

''' <summary>
''' When an object is activated in a context holding this property, its message sink chain is
''' wrapped in a TracingAspect, so each call passes through that sink before next.
''' </summary>
Public Class TracingProperty
    Implements IContextProperty, IContributeObjectSink


    Public Function GetObjectSink(ByVal o As MarshalByRefObject, ByVal [next] As IMessageSink) As IMessageSink Implements IContributeObjectSink.GetObjectSink
        Return New TracingAspect([next])
    End Function

    Public ReadOnly Property Name() As String Implements IContextProperty.Name
        Get
            Return "CallTracingProperty"
        End Get
    End Property

    Public Sub Freeze(ByVal newContext As Context) Implements IContextProperty.Freeze

    End Sub

    ''' <summary>
    ''' Accepts any new context, so it never blocks activation.
    ''' </summary>
    Public Function IsNewContextOK(ByVal newCtx As Context) As Boolean Implements IContextProperty.IsNewContextOK
        Return True
    End Function
End Class

''' <summary>
''' Conditional("DEBUG") keeps usages of this attribute only when DEBUG is defined, so other builds
''' get no tracing context.
''' </summary>
<System.AttributeUsage(System.AttributeTargets.Class)>
<System.Diagnostics.Conditional("DEBUG")>
Public Class TracingAttribute
    Inherits ContextAttribute

    Public Sub New()
        MyBase.New("CallTracing")
    End Sub

    ''' <summary>
    ''' Runs during activation of a marked class; adding the property gives the new object's context
    ''' the tracing sink.
    ''' </summary>
    Public Overrides Sub GetPropertiesForNewContext(ByVal ccm As System.Runtime.Remoting.Activation.IConstructionCallMessage)
        ccm.ContextProperties.Add(New TracingProperty())

    End Sub
End Class
