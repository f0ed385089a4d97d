Namespace PartControls.Browser.View

    ''' <summary>
    ''' The view of a browser part (web page or RSS reader).
    ''' </summary>
    Public Interface IBrowserView
        Sub Activate()
        Sub Deactivate()
        Sub Dispose()
        Sub Update()
    End Interface

End Namespace
