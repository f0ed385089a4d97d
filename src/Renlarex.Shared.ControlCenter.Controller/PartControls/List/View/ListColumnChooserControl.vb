Namespace PartControls.List.View

    ''' <summary>
    ''' The side panel that holds the column chooser of a list or tree part; ListColumnChooser shows
    ''' its content as the grid's column chooser.
    ''' </summary>
    Public Class ListColumnChooserControl
        Inherits UserControl

        Private ReadOnly _host As New ContentControl()

        Public Sub New()
            Me.Content = _host
        End Sub

        ''' <summary>
        ''' The element the column chooser is shown in.
        ''' </summary>
        Public ReadOnly Property ColunmChooserControl As UIElement
            Get
                Return _host
            End Get
        End Property

    End Class

End Namespace
