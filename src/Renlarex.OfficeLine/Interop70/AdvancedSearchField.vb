' Exposes one engine advanced search field to COM. Each property reads straight through to the
' wrapped engine field, and nothing is cached in the wrapper. bActive is the only property that
' writes back, so a COM client can switch a field on or off but cannot change its names or
' descriptions.
Imports Renlarex.OfficeLine.Engine.AdvancedSearch

Namespace Interop70

    <System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop70._AdvancedSearchField))>
    <System.Runtime.InteropServices.Guid("d961e75d-8ce5-4a54-9667-0364ea8f58b5")>
    <System.Runtime.InteropServices.ProgId("OLSysIInterop70.AdvancedSearchField")>
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)>
    Public Class AdvancedSearchField
        Implements OLSysIInterop70.AdvancedSearchField

        Private _realObject As Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchField

        Public Sub New()
            ' The parameterless constructor gives COM clients a fresh engine field, so the
            ' properties do not start out reading from Nothing.
            Me._realObject = New Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchField()
        End Sub

        Public Sub New(realObject As Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchField)
            Me._realObject = realObject
        End Sub

        Public Property bActive As Boolean Implements OLSysIInterop70.AdvancedSearchField.bActive
            Get
                Return Me._realObject.Active
            End Get
            Set(value As Boolean)
                ' The value goes straight to the engine field with no check in the wrapper.
                Me._realObject.Active = value
            End Set
        End Property

        Public ReadOnly Property sClassName As String Implements OLSysIInterop70.AdvancedSearchField.sClassName
            Get
                Return Me._realObject.ClassName
            End Get
        End Property

        Public ReadOnly Property sDescription As String Implements OLSysIInterop70.AdvancedSearchField.sDescription
            Get
                Return Me._realObject.Description
            End Get
        End Property

        Public ReadOnly Property sDomainDescription As String Implements OLSysIInterop70.AdvancedSearchField.sDomainDescription
            Get
                Return Me._realObject.DomainDescription
            End Get
        End Property

        Public ReadOnly Property sLocator As String Implements OLSysIInterop70.AdvancedSearchField.sLocator
            Get
                Return Me._realObject.Locator
            End Get
        End Property

        Public ReadOnly Property sName As String Implements OLSysIInterop70.AdvancedSearchField.sName
            Get
                Return Me._realObject.Name
            End Get
        End Property

        Public Function vntUniversal70(lngFunction As Integer, ByRef rvntParams As Array) As Object Implements OLSysIInterop70.AdvancedSearchField.vntUniversal70
            Dim F As Integer

            F = lngFunction

            ' Every function number is rejected with VB run-time error 5. Str puts a sign space
            ' before a non-negative number and LTrim removes it, so lngFunction 7 gives a message
            ' ending in "Funktion 7!".
            Err.Raise(5, "OLSysIInterop70._AdvancedSearchField(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
            vntUniversal70 = Nothing
        End Function
    End Class

End Namespace
