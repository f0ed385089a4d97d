' Presents the engine's advanced search field collection to COM as an enumerable, indexable
' collection of AdvancedSearchField wrappers. VBCollectionBase does the indexing, counting and
' enumeration, and reaches the engine data only through the three overridden GetReal members. The
' list handed to the base is the engine collection object itself, so counts and items follow that
' collection's current contents.
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Shared.Config.Entities
Imports Renlarex.OfficeLine.Engine.AdvancedSearch

Namespace Interop70

    <System.Runtime.InteropServices.ComDefaultInterface(GetType(OLSysIInterop70._AdvancedSearchFields))>
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)>
    <System.Runtime.InteropServices.ProgId("OLSysIInterop70.AdvancedSearchFields")>
    <System.Runtime.InteropServices.Guid("ffabc6e9-29a9-49d6-9a15-8cb36f8958d9")>
    Public Class AdvancedSearchFields
        Inherits VBCollectionBase(Of AdvancedSearchField, Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchField)
        Implements OLSysIInterop70.AdvancedSearchFields

        Private _realObject As Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchFieldCollection

        Public Sub New()
            ' The parameterless constructor starts with an empty engine collection, so the base
            ' never works on Nothing.
            Me._realObject = New Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchFieldCollection()
        End Sub

        Public Sub New(realObject As Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchFieldCollection)
            Me._realObject = realObject
        End Sub

        ''' <summary>
        ''' Both enumerator methods return the base enumerator. This one is the public method and
        ''' GetEnumerator1 fulfils IEnumerable, so callers get the same sequence either way.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator
            Return MyBase.GetEnumerator
        End Function

        Public Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return MyBase.GetEnumerator
        End Function

        Public Function lCount() As Integer Implements OLSysIInterop70.AdvancedSearchFields.lCount
            Return MyBase.nCount
        End Function

        ''' <summary>
        ''' The Object index from COM is passed unchanged to the base Item, and the result goes back
        ''' through the COM field interface.
        ''' </summary>
        Public ReadOnly Property oItem(index As Object) As OLSysIInterop70.AdvancedSearchField Implements OLSysIInterop70.AdvancedSearchFields.oItem
            Get
                Return MyBase.Item(index)
            End Get
        End Property

        Protected Overrides ReadOnly Property GetRealEnumerator As System.Collections.IEnumerator
            Get
                Return Me._realObject.GetEnumerator()
            End Get
        End Property

        ''' <summary>
        ''' Key lookup for the base: the name is handed to HandleString and then resolved by
        ''' GetFieldByName on the engine collection.
        ''' </summary>
        Protected Overrides ReadOnly Property GetRealItem(key As String) As Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchField
            Get
                COMInteropHelper.HandleString(key)
                Return Me._realObject.GetFieldByName(key)
            End Get
        End Property

        Protected Overrides ReadOnly Property GetRealList As IList(Of Renlarex.OfficeLine.Engine.AdvancedSearch.AdvancedSearchField)
            Get
                Return Me._realObject
            End Get
        End Property

        Public Function vntUniversal70(lngFunction As Integer, ByRef rvntParams As Array) As Object Implements OLSysIInterop70.AdvancedSearchFields.vntUniversal70
            Dim F As Integer
            F = lngFunction
            ' Like the other wrappers here, every function number raises run-time error 5 with the
            ' number in the message.
            Err.Raise(5, "OLSysIInterop70._AdvancedSearchFields(vntUniversal)", "Nicht unterstützte Funktion " & LTrim(Str(lngFunction)) & "!")
            vntUniversal70 = Nothing
        End Function
    End Class

End Namespace
