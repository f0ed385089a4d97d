Imports System.Data.Common
Imports System.Runtime.InteropServices
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Data

Namespace Interop71
''' <summary>
''' Enthält eine Reihe Funktionen, um ein Recordset Schlüsselweise zu lesen.
''' </summary>
<ClassInterface(ClassInterfaceType.None), _
ComDefaultInterface(GetType(OLSysIInterop71._DataReader)), _
ProgId("OLSysIInterop71.DataReader"), _
Guid("fb26534d-ed65-45fa-8d12-9f5f2a75859b")> _
Public Class DataReader
    Implements OLSysIInterop71.DataReader

    ''' <summary>
    ''' Every member except ReaderClose calls this reader directly. Nothing here checks it for
    ''' Nothing.
    ''' </summary>
    Private _realReader As IGenericReader

#Region "Contructors"

    ''' <summary>
    ''' Friend, so COM clients cannot create a DataReader. They only receive one from .NET code in
    ''' this assembly.
    ''' </summary>
    Friend Sub New(ByVal realReader As IGenericReader)
        _realReader = realReader
    End Sub

#End Region

    ''' <summary>
    ''' Verschiebt den DataReader auf den nächsten Datensatz, falls einer existiert. </summary>
    ''' <returns>
    ''' Gibt <code>True</code> zurück, falls der DataReader einen weiteren Datensatz enthält
    ''' </returns>
    Public Function bRead() As Boolean Implements OLSysIInterop71._DataReader.bRead
        Return _realReader.Read()
    End Function

    ''' <summary>
    ''' Schliesst den DataReader
    ''' </summary>
    Public Sub ReaderClose() Implements OLSysIInterop71._DataReader.ReaderClose

        ' Lets ReaderClose be called on a wrapper that never got a reader. The field is not
        ' cleared afterwards, so a second ReaderClose calls Dispose again on the same reader.
        If _realReader IsNot Nothing Then
            _realReader.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Daten einer Spalte des aktuellen Datenzeiles abrufen
    ''' </summary>
    Public ReadOnly Property value(ByVal index As Object) As Object Implements OLSysIInterop71._DataReader.value
        Get
            ' A String index is a column name. Any other value is taken as a 1-based column
            ' position.
            If TypeOf index Is String Then
                Dim columnName As String = DirectCast(index, String)
                ' Every string from COM goes through HandleString before it is used, here and in
                ' the settings wrapper.
                COMInteropHelper.HandleString(columnName)
                Return Me._realReader.GetValue(columnName)
            Else
                ' COM positions are 1-based, so index 1 reads ordinal 0. The 1 is subtracted from
                ' the Object before CInt, so fractions round differently than in the Get
                ' functions. For example, 2.5 gives ordinal 2 here but ordinal 1 there, because
                ' CInt rounds halves to even.
                Return Me._realReader.GetValue(CInt(index - 1))
            End If
        End Get
    End Property

    ''' <summary>
    ''' Gibt an, ob der DataReader Datenzeilen enthält
    ''' </summary>
    ''' <returns>
    ''' <br>Gibt <code>True</code> zurück, falls der DataReader Zeilen enthält, andernfalls <code>False</code>
    ''' </returns>
    Public ReadOnly Property bHasRows() As Boolean Implements OLSysIInterop71._DataReader.bHasRows
        Get
            Return Me._realReader.HasRows
        End Get
    End Property

    ''' <summary>
    ''' Gibt an, ob der Wert eines Feldes <code>DBNull.Value</code> ist. </summary>
    Public ReadOnly Property bIsDBNull(ByVal index As Object) As Boolean Implements OLSysIInterop71._DataReader.bIsDBNull
        Get
            If TypeOf index Is String Then
                Dim columnName As String = DirectCast(index, String)
                COMInteropHelper.HandleString(columnName)
                Return Me._realReader.IsDBNull(columnName)
            Else
                ' Uses the same 1-based rule as value: index 1 tests ordinal 0.
                Return Me._realReader.IsDBNull(CInt(index - 1))
            End If
        End Get
    End Property

    ''' <summary>
    ''' Gibt ein Currancy-Parameter zurück.
    ''' </summary>
    ''' <remarks>Bitte diese Funktion nur verwenden, falls einen .NET Typ <code>decimal</code> unterstützt wird.</remarks>
    Public Function GetCurrency(ByVal index As Object) As Decimal Implements OLSysIInterop71._DataReader.GetCurrency
        If TypeOf index Is String Then
            Dim columnName As String = CStr(index)
            COMInteropHelper.HandleString(columnName)
            Return Me._realReader.GetDecimal(CStr(index))
        Else
            ' Converts to Integer first, then makes the position 0-based. For example, 3 reads
            ' ordinal 2.
            Return Me._realReader.GetDecimal(CInt(index) - 1)
        End If
    End Function

    ''' <summary>
    ''' Gibt einen Double-Parameter zurück.
    ''' </summary>
    Public Function GetDouble(ByVal index As Object) As Double Implements OLSysIInterop71._DataReader.GetDouble
        If TypeOf index Is String Then
            Dim columnName As String = CStr(index)
            COMInteropHelper.HandleString(columnName)
            Return Me._realReader.GetDouble(CStr(index))
        Else
            Return Me._realReader.GetDouble(CInt(index) - 1)
        End If
    End Function

    ''' <summary>
    ''' Gibt einen Int-Parameter zurück
    ''' </summary>
    Public Function GetInt(ByVal index As Object) As Short Implements OLSysIInterop71._DataReader.GetInt
        ' The COM names follow the VB6 type sizes. Integer is 16 bits, so GetInt reads with
        ' GetInt16 and returns Short.
        If TypeOf index Is String Then
            Dim columnName As String = CStr(index)
            COMInteropHelper.HandleString(columnName)
            Return Me._realReader.GetInt16(CStr(index))
        Else
            Return Me._realReader.GetInt16(CInt(index) - 1)
        End If
    End Function

    ''' <summary>
    ''' Gibt einen Long-Parameter zurück
    ''' </summary>
    Public Function GetLong(ByVal index As Object) As Integer Implements OLSysIInterop71._DataReader.GetLong
        ' VB6 Long is 32 bits, so GetLong reads with GetInt32 and returns Integer.
        If TypeOf index Is String Then
            Dim columnName As String = CStr(index)
            COMInteropHelper.HandleString(columnName)
            Return Me._realReader.GetInt32(CStr(index))
        Else
            Return Me._realReader.GetInt32(CInt(index) - 1)
        End If
    End Function

    ''' <summary>
    ''' Gibt einen Single-Parametern zurück.
    ''' </summary>
    Public Function GetSingle(ByVal index As Object) As Single Implements OLSysIInterop71._DataReader.GetSingle
        ' Single maps to the reader's GetFloat.
        If TypeOf index Is String Then
            Dim columnName As String = CStr(index)
            COMInteropHelper.HandleString(columnName)
            Return Me._realReader.GetFloat(CStr(index))
        Else
            Return Me._realReader.GetFloat(CInt(index) - 1)
        End If
    End Function

    ''' <summary>
    ''' Gibt einen String-Parameter zurück.
    ''' </summary>
    Public Function GetString(ByVal index As Object) As String Implements OLSysIInterop71._DataReader.GetString
        If TypeOf index Is String Then
            Dim columnName As String = CStr(index)
            COMInteropHelper.HandleString(columnName)
            Return Me._realReader.GetString(CStr(index))
        Else
            Return Me._realReader.GetString(CInt(index) - 1)
        End If
    End Function

    ''' <summary>Wird nicht implementiert.</summary>
    Public Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop71._DataReader.vntUniversal71
        ' Every lFunction raises error 5, the VB runtime's invalid procedure call or argument
        ' error. Err.Raise always throws, so the Return below is never reached.
        Select Case lFunction
            Case Else
                Err.Raise(5, "OLSysIInterop71._DataReader(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
        End Select
        Return Nothing
    End Function

End Class
End Namespace
