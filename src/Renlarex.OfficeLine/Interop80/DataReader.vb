' Exposes a .NET IGenericReader to COM clients through the OLSysIInterop80 DataReader interface,
' forwarding each call to the reader held in _realReader. Column accessors accept either a column
' name or a 1-based column number, and turn the number into the 0-based ordinal the wrapped reader
' uses. Callers advance with bRead before reading values and finish with ReaderClose, which
' disposes the wrapped reader.
Imports System.Runtime.InteropServices
Imports OLSysIInterop80
Imports Renlarex.OfficeLine.Data

Namespace Interop80
    <ComDefaultInterface(GetType(OLSysIInterop80._DataReader))>
    <Guid("66fd596f-b692-45a9-847a-fa8eef07c59d")>
    <ProgId("OLSysIInterop80.DataReader")>
    <ClassInterface(ClassInterfaceType.None)>
    Public Class DataReader
        Implements OLSysIInterop80.DataReader

        ''' <summary>
        ''' Assigned only by the Friend constructor, so instances are created by code in this
        ''' assembly rather than by COM clients through the ProgId. Every member reads through this
        ''' reference.
        ''' </summary>
        Dim _realReader As IGenericReader

        Friend Sub New(realReader As IGenericReader)
            _realReader = realReader
        End Sub

        Public Function bRead() As Boolean Implements _DataReader.bRead
            Return _realReader.Read()
        End Function

        Public Sub ReaderClose() Implements _DataReader.ReaderClose
            ' The Nothing check lets a wrapper built without a reader be closed without error. The
            ' reference is kept after Dispose, so later calls still reach the disposed reader.
            If _realReader IsNot Nothing Then _realReader.Dispose()
        End Sub
        ''' <summary>
        ''' A String index selects the column by name. Any other index goes through CInt and is
        ''' reduced by one, so COM column 1 reads ordinal 0 and column 3 reads ordinal 2. CInt
        ''' rounds non-integral numbers, so 2.5 becomes 2 and reads ordinal 1. An index that cannot
        ''' be converted raises an InvalidCastException.
        ''' </summary>
        Private ReadOnly Property _value(index As Object) As Object Implements _DataReader.value
            Get
                If TypeOf index Is String Then
                    ' Column names pass through HandleString before the lookup. Every typed getter
                    ' below repeats this same name-or-number dispatch.
                    Core.Tools.COMInteropHelper.HandleString(CStr(index))
                    Return _realReader.GetValue(CStr(index))
                Else
                    Return _realReader.GetValue(CInt(index) - 1)
                End If
            End Get
        End Property
        Public ReadOnly Property bHasRows() As Boolean Implements _DataReader.bHasRows
            Get
                Return _realReader.HasRows
            End Get
        End Property
        ''' <summary>
        ''' Reads the column as Decimal, the .NET counterpart of the COM Currency type, using the
        ''' same name or 1-based number convention.
        ''' </summary>
        Public Function GetCurrency(index As Object) As Decimal Implements _DataReader.GetCurrency

            If TypeOf index Is String Then
                Core.Tools.COMInteropHelper.HandleString(CStr(index))
                Return _realReader.GetDecimal(CStr(index))
            Else
                Return _realReader.GetDecimal(CInt(index) - 1)
            End If

        End Function
        Public Function GetDouble(index As Object) As Double Implements _DataReader.GetDouble
            If TypeOf index Is String Then
                Core.Tools.COMInteropHelper.HandleString(CStr(index))
                Return _realReader.GetDouble(CStr(index))
            Else
                Return _realReader.GetDouble(CInt(index) - 1)
            End If
        End Function
        ''' <summary>
        ''' GetInt returns a 16-bit Short and GetLong a 32-bit Integer, matching the COM Integer and
        ''' Long widths rather than the .NET type names.
        ''' </summary>
        Public Function GetInt(index As Object) As Short Implements _DataReader.GetInt
            If TypeOf index Is String Then
                Core.Tools.COMInteropHelper.HandleString(CStr(index))
                Return _realReader.GetInt16(CStr(index))
            Else
                Return _realReader.GetInt16(CInt(index) - 1)
            End If
        End Function
        Public Function GetLong(index As Object) As Integer Implements _DataReader.GetLong
            If TypeOf index Is String Then
                Core.Tools.COMInteropHelper.HandleString(CStr(index))
                Return _realReader.GetInt32(CStr(index))
            Else
                Return _realReader.GetInt32(CInt(index) - 1)
            End If
        End Function
        Public Function GetSingle(index As Object) As Single Implements _DataReader.GetSingle
            If TypeOf index Is String Then
                Core.Tools.COMInteropHelper.HandleString(CStr(index))
                Return _realReader.GetFloat(CStr(index))
            Else
                Return _realReader.GetFloat(CInt(index) - 1)
            End If
        End Function
        Public Function GetString(index As Object) As String Implements _DataReader.GetString
            If TypeOf index Is String Then
                Core.Tools.COMInteropHelper.HandleString(CStr(index))
                Return _realReader.GetString(CStr(index))
            Else
                Return _realReader.GetString(CInt(index) - 1)
            End If
        End Function
        ''' <summary>
        ''' Returns the wrapped reader's DBNull test for the column, so callers can check a column
        ''' before calling a typed getter on it.
        ''' </summary>
        Public ReadOnly Property bIsDBNull(index As Object) As Boolean Implements _DataReader.bIsDBNull
            Get
                If TypeOf index Is String Then
                    Core.Tools.COMInteropHelper.HandleString(CStr(index))
                    Return _realReader.IsDBNull(CStr(index))
                Else
                    Return _realReader.IsDBNull(CInt(index) - 1)
                End If
            End Get
        End Property

        ''' <summary>
        ''' No function numbers are supported. The Select holds only Case Else, so every lFunction
        ''' raises COM error 5 with a message naming the number, and the function never returns
        ''' normally.
        ''' </summary>
        Function vntUniversal80(lFunction As Integer, ByRef vntParams As Array) As Object Implements _DataReader.vntUniversal80
            Select Case lFunction
                Case Else
                    Err.Raise(5, "OLSysIInterop80._DataReader(vntUniversal)", "Nicht unterstützte Funktion " + lFunction.ToString() + "!")
            End Select
        End Function

    End Class
End Namespace
