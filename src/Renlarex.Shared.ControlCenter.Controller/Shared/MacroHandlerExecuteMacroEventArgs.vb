Imports Renlarex.Shared.RealTimeData.Common
Namespace [Shared]

    ''' <summary>
    ''' Wird während Macro ausgeführt wird
    ''' </summary>
    Friend Class MacroHandlerExecuteMacroEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Macros is set only here and has no default, so it holds whatever the caller passed in.
        ''' </summary>
        Sub New(ByVal macros As Macros, ByVal macroTitle As String)
            MyBase.New()

            Me.Macros = macros
            Me.MacroTitle = macroTitle

        End Sub

        ''' <summary>
        ''' isRecordInsert wenn insert oder bearbeiten
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property isRecordInsert As Boolean = False

        ''' <summary>
        ''' Der Macroausführung abbrechen
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Cancel As Boolean = False

        ''' <summary>
        ''' From Field?
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IsFromField As Boolean = False

        ''' <summary>
        ''' To Field?
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IsToField As Boolean = False

        ''' <summary>
        ''' Der Macro
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Macros As Macros

        ''' <summary>
        ''' The Macro title
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MacroTitle As String = ""

        ''' <summary>
        ''' The data field the macro belongs to, or Nothing.
        ''' </summary>
        Public Property DataField As DataFieldViewModel = Nothing
    End Class


End Namespace
