''' <summary>
''' A host that UI test runs watch: it is told when a list part has finished loading its data.
''' </summary>
Public Interface ITestCompleteControlCenterHost
    Sub NotifyPartIsReady(name As String)
End Interface
