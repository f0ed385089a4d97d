Imports System.Windows

Namespace [Shared].LightBox

''' <summary>
''' Describes the EventArgs of a LightboxContent.LightBoxClosed event
''' </summary>
Public Delegate Sub LightBoxClosedHandler(sender As Object, e As LightBoxClosedEventArgs)

End Namespace
