' Shows a part control inside a lightbox dialog provided by ConfiguratorBase. DoWork starts it
' through Initialize, and each close path closes the lightbox before reporting success or cancel
' through the OnClose event.
Imports Renlarex.Shared.ControlCenter.Controller.Shared

Namespace PartControls.Selection.Dialog
    Friend Class SelectionPartDialog
        Inherits ConfiguratorBase
#Region "Fields"

        Private ReadOnly _partControl As IPartControl

#End Region 'Fields

#Region "Constructors"

        Public Sub New(part As IPartControl, host As IHost)
            MyBase.New(Nothing, host)
            _partControl = part
        End Sub

#End Region 'Constructors

#Region "Methods"

        Public Sub DoWork()
            Initialize()
        End Sub

        Protected Overrides Sub InitializeModel()

        End Sub

        Protected Overrides Sub InitializeView()
            CreateLightBox2(_partControl.Metadata.Title, _partControl)
        End Sub
        Public Event OnClose(ByVal sucess As Boolean)

        Protected Overrides Sub HandleCloseOnFalse()
            CloseLightBox2()
            Deinit()
            RaiseEvent OnClose(False)
        End Sub

        Protected Overrides Sub HandleCloseOnTrue()
            ' _okHandled is set before the lightbox closes; subscribers receive OnClose(True) only
            ' after it has closed.
            _okHandled = True
            CloseLightBox2()
            Deinit()
            RaiseEvent OnClose(True)
        End Sub

        Friend Overrides Function HasValidationErrors() As Boolean
            ' CType throws InvalidCastException when the wrapped part is not a
            ' SelectionPartControl, so this dialog works only with such parts.
            Return CType(Me._partControl, SelectionPartControl).HasValidationErrors()
        End Function

        Friend Overrides Function CanUnload() As Boolean
            Return True
        End Function

        Protected Overrides Sub InitializeCommandBindings()
        End Sub

        Private Sub Deinit()
        End Sub

#End Region 'Methods
    End Class
End Namespace
