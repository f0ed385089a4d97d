' Exposes engine advanced-search fields to COM clients through two wrappers: one forwards each
' property of a single field to the engine field it holds, and the other presents an engine field
' collection as a COM collection. The collection class inherits VBCollectionBase, which is generic
' over the COM wrapper type and the engine type. Item access, counting and enumeration go through
' that base class, while the overrides here only supply the engine enumerator, list and by-name
' lookup. Both classes store the engine object in a private field that their constructors set, and
' writes such as bActive go straight to the engine field.
Imports Renlarex.OfficeLine.Engine.AdvancedSearch
Imports Renlarex.Core
Imports Renlarex.Core.Tools


Namespace Interop80

<Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop80._AdvancedSearchField)), Runtime.InteropServices.Guid("679d35e2-62d0-4dcb-9d1c-f8c36c205c0a"), Runtime.InteropServices.ProgId("OLSysIInterop80.AdvancedSearchField"), Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class AdvancedSearchField
    Implements OLSysIInterop80.AdvancedSearchField

#Region "Members"

    ''' <summary>
    ''' Engine field that every property below reads from, and that bActive also writes to.
    ''' </summary>
    Private _realObject As Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchField

#End Region

#Region "Constructors"

    ''' <summary>
    ''' The parameterless constructor wraps a new engine field, so the properties have a target even
    ''' when COM creates the object by ProgId.
    ''' </summary>
    Public Sub New()
        Me._realObject = New Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchField()
    End Sub

    ''' <summary>
    ''' Stores the caller's engine field as is; if Nothing is passed in, every later property access
    ''' fails with a null reference.
    ''' </summary>
    Public Sub New(realObject As Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchField)

        ' Store the realObject for COM-vbaLibrary-calls
        Me._realObject = realObject

    End Sub

#End Region


#Region "Public Properties"


    ''' <summary>
    ''' This is the only writable property. COM code switches a search field on through it, as in
    ''' the colFields(lCodeEntity).bActive = True example on the search definition.
    ''' </summary>
    Property bActive() As Boolean Implements OLSysIInterop80.AdvancedSearchField.bActive
        Get
            Return Me._realObject.Active
        End Get

        Set(ByVal Value As Boolean)
            Me._realObject.Active = Value
        End Set
    End Property

    ReadOnly Property sClassName() As String Implements OLSysIInterop80.AdvancedSearchField.sClassName
        Get
            Return Me._realObject.ClassName
        End Get
    End Property

    ReadOnly Property sDescription() As String Implements OLSysIInterop80.AdvancedSearchField.sDescription
        Get
            Return Me._realObject.Description
        End Get
    End Property

    ReadOnly Property sDomainDescription() As String Implements OLSysIInterop80.AdvancedSearchField.sDomainDescription
        Get
            Return Me._realObject.DomainDescription
        End Get
    End Property


    ReadOnly Property sLocator() As String Implements OLSysIInterop80.AdvancedSearchField.sLocator
        Get
            Return Me._realObject.Locator
        End Get
    End Property

    ReadOnly Property sName() As String Implements OLSysIInterop80.AdvancedSearchField.sName
        Get
            Return Me._realObject.Name
        End Get
    End Property


#End Region

#Region "Universal80"

    ''' <summary>
    ''' Universal80 final version
    ''' </summary>
    Public Function vntUniversal80(ByVal lFunction As Integer, _
                                   ByRef vntParams As Array) As Object Implements OLSysIInterop80.AdvancedSearchField.vntUniversal80

        '    Universal80-Methods:
        '    Migrate to Universal80:
        '    - seldom used properties
        '    - methods

#Region "BasicUniversalFunctions"
#End Region

        'When arriving here an unknown 'lFunction' was used
        Err.Raise(5, "OLSysIInterop80._AdvancedSearchField(vntUniversal)", _
                  "Nicht unterstützte Funktion " & lFunction.ToString & "!")

        ' Err.Raise throws, so this line is never reached. Every lFunction value ends in error 5,
        ' because the region above contains no cases.
        Return Nothing

    End Function

#End Region

End Class

''' <summary>
''' Collection
''' </summary>
<Runtime.InteropServices.ProgId("OLSysIInterop80.AdvancedSearchFields"), Runtime.InteropServices.Guid("c9177936-24d8-4000-b802-8c64be72bd51"), Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.None), Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop80._AdvancedSearchFields))> _
Public Class AdvancedSearchFields
    Inherits VBCollectionBase(Of Renlarex.OfficeLine.Interop80.AdvancedSearchField, Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchField)
    Implements OLSysIInterop80.AdvancedSearchFields

#Region "Members"

    ''' <summary>
    ''' Engine collection that GetRealEnumerator, GetRealItem and GetRealList hand to the base
    ''' class.
    ''' </summary>
    Private _realObject As Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchFieldCollection

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Starts with an empty engine collection, so the overrides never hand Nothing to the base
    ''' class.
    ''' </summary>
    Public Sub New()
        Me._realObject = New AdvancedSearchFieldCollection()
    End Sub

    Public Sub New(realObject As AdvancedSearchFieldCollection)

        ' Store the realObject for COM-vbaLibrary-calls
        Me._realObject = realObject

    End Sub

#End Region

#Region "Public Methods"

    Public Overloads Function GetEnumerator() As System.Collections.IEnumerator Implements OLSysIInterop80.AdvancedSearchFields.GetEnumerator

        Return MyBase.GetEnumerator

    End Function

    ''' <summary>
    ''' This is a second COM member for enumeration. Both enumerator members return the base class's
    ''' enumerator, so every route yields the same sequence.
    ''' </summary>
    Public Overloads Function GetEnumerator1() _
    As System.Collections.IEnumerator Implements OLSysIInterop80.AdvancedSearchFields.GetEnumerator1

        Return MyBase.GetEnumerator

    End Function

    ''' <summary>
    ''' A private implementation of IEnumerable, so .NET For Each over this wrapper reaches the same
    ''' enumerator as the COM members.
    ''' </summary>
    Private Function getIEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator

        Return Me.GetEnumerator1

    End Function

    ''' <summary>
    ''' The count comes from the base class's nCount rather than directly from the engine
    ''' collection.
    ''' </summary>
    Public Overloads Function lCount() As Integer Implements OLSysIInterop80.AdvancedSearchFields.lCount

        Return MyBase.nCount

    End Function

    ''' <summary>
    ''' Passes the Object index to the base class's Item unchanged and returns the result through
    ''' the COM field interface.
    ''' </summary>
    Public Overloads ReadOnly Property oItem(ByVal index As Object) As OLSysIInterop80.AdvancedSearchField Implements OLSysIInterop80.AdvancedSearchFields.oItem
        Get
            Return Me.Item(index)
        End Get
    End Property

#End Region

#Region "protected Members"

    ''' <summary>
    ''' Supplies the engine collection's own enumerator to the base class.
    ''' </summary>
    Protected Overrides ReadOnly Property GetRealEnumerator() _
    As System.Collections.IEnumerator

        Get
            Return Me._realObject.GetEnumerator
        End Get

    End Property

    Protected Overrides ReadOnly Property GetRealItem(ByVal key As String) _
    As Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchField

        Get
            ' The key goes through HandleString before the engine collection is searched by field
            ' name.
            Call Tools.COMInteropHelper.HandleString(key)
            Return Me._realObject.GetFieldByName(key)
        End Get

    End Property

    Protected Overrides ReadOnly Property GetRealList() As System.Collections.Generic.IList(Of Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchField)
        Get
            ' Returns the engine collection itself as the base class's IList, so
            ' AdvancedSearchFieldCollection has to implement IList(Of AdvancedSearchField).
            Return Me._realObject
        End Get
    End Property

#End Region

#Region "Universal80"

    ''' <summary>
    ''' Universal80 final version
    ''' </summary>
    Public Function vntUniversal80(ByVal lFunction As Integer, _
                                   ByRef vntParams As Array) As Object Implements OLSysIInterop80.AdvancedSearchFields.vntUniversal80

        '    Universal80-Methods:
        '    Migrate to Universal80:
        '    - seldom used properties
        '    - methods

#Region "BasicUniversalFunctions"
#End Region

        'When arriving here an unknown 'lFunction' was used
        Err.Raise(5, "OLSysIInterop80._AdvancedSearchFields(vntUniversal)", _
                  "Nicht unterstützte Funktion " & lFunction.ToString & "!")

        ' Never reached, because Err.Raise above throws for every lFunction value.
        Return Nothing

    End Function

#End Region

End Class
End Namespace
