' Adapts a plain IEnumerator so that each element comes out wrapped in TExternalItem. MoveNext and
' Reset go straight to the wrapped enumerator. Only Current adds work: it creates a new wrapper
' from the raw element every time it is read.
Imports System.Runtime.InteropServices

Namespace Interop70

''' <summary>
''' Hilfs-Klasse zum Umhüllen eines <see cref="Collections.IEnumerator"/> in einen VB-Enumerator.
''' </summary>
''' <typeparam name="TExternalItem">The type of external item.</typeparam>
<ComVisible(False), _
ClassInterface(ClassInterfaceType.None)> _
Public Class VBEnumerator(Of TExternalItem)
    Implements Collections.IEnumerator


    Private _realEnumerator As Collections.IEnumerator

    Public Sub New(ByVal realEnumerator As Collections.IEnumerator)
        _realEnumerator = realEnumerator
    End Sub

    Private ReadOnly Property COMEnumerator_Current() As Object Implements Collections.IEnumerator.Current
        Get
            ' TExternalItem needs a constructor, public or not, that takes one argument accepting
            ' the raw element; otherwise CreateInstance throws. Reading Current twice at the same
            ' position gives two different wrapper objects over the same element.
            Return CType( _
                Activator.CreateInstance(GetType(TExternalItem), _
                    Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic, Nothing, _
                    New Object() {_realEnumerator.Current}, Nothing), _
                    TExternalItem)
        End Get
    End Property

    Public ReadOnly Property Current() As TExternalItem
        Get
            Return CType( _
                Activator.CreateInstance(GetType(TExternalItem), _
                    Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic, Nothing, _
                    New Object() {_realEnumerator.Current}, Nothing), _
                    TExternalItem)
        End Get
    End Property

    Public Function MoveNext() As Boolean Implements Collections.IEnumerator.MoveNext
        Return _realEnumerator.MoveNext()
    End Function

    Public Sub Reset() Implements Collections.IEnumerator.Reset
        _realEnumerator.Reset()
    End Sub
End Class
End Namespace
