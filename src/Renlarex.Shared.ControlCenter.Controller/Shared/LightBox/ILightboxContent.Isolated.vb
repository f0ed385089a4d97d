Imports System.Windows

Namespace [Shared].LightBox

'''<summary>
'''Steuert das Zusammenwirken vom LightboxContainer-Steuerelement und den Lightbox-Containern mit Lightbox-Inhalten.
'''</summary>
Public Interface ILightboxContent
    '<summary>
    'Inhalt des Lightboxes
    '</summary>
    ReadOnly Property Content As UIElement

    '<summary>
    'Fragt vor dem Schließen die Implementierung, ob das Lightbox überhaupt geschlossen werden kann.
    '</summary>
    '<returns>True, falls nichts gegen das Schließen spricht.</returns>
    Function CanClose() As Boolean

    ''' <summary>Signalisiert, dass das Lightbox geschlossen werden soll.</summary>
    Event CloseLightboxEvent(sender As Object, e As EventArgs)

    ''' <summary>Signalisiert, dass das Lightbox geschlossen werden soll, sofern es gültig ist.</summary>
    Event CloseLightboxIfValidEvent(sender As Object, e As EventArgs)

End Interface

End Namespace
