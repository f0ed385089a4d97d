' Exposes a Data.Schema ColumnInfo to COM clients as an OLSysIInterop80 GenericColumn, passing
' most properties straight through from the wrapped object. The two data-type properties instead
' translate the column's DataType with a newly created Jet query provider. The ADO type also
' reports a zero-length varchar as a long varchar.
Imports System.Runtime.InteropServices
Imports OLSysIInterop80
Imports Renlarex.OfficeLine.Data.Schema

Namespace Interop80
    <Guid("ff68263f-e491-437b-a97b-572ae0f58eef")>
    <ProgId("OLSysIInterop80.GenericColumn")>
    <ClassInterface(ClassInterfaceType.None)>
    <ComDefaultInterface(GetType(OLSysIInterop80._GenericColumn))>
    Public Class GenericColumn
        Implements OLSysIInterop80.GenericColumn

        Private _realObject As ColumnInfo

        Public Sub New()
            _realObject = New ColumnInfo()
        End Sub

        ''' <summary>
        ''' Wraps a column description supplied by .NET code. The parameterless constructor above
        ''' instead starts from a new, empty ColumnInfo.
        ''' </summary>
        Public Sub New(realObject As ColumnInfo)
            _realObject = realObject
        End Sub

        Public ReadOnly Property GetRealObject() As ColumnInfo
            Get
                Return _realObject
            End Get

        End Property
        Public ReadOnly Property lAdoDbDataType() As OLSysIInterop80.AdoDbDataType Implements _GenericColumn.lAdoDbDataType
            Get
                ' A new provider is created on every read of this property, and only its type
                ' mapping is used.
                Dim provider As New Data.Jet.JetQueryProvider()
                Dim result = provider.GetAdoDbDataType(_realObject.DataType)

                'In diesem Fall wurde MAX gewaehlt, was unlimitiert gleich kommt
                'wie Memos in Jet
                If (result = OLSysIInterop80.AdoDbDataType.adVarChar AndAlso _realObject.MaxLength = 0) Then
                    ' For example, a DataType that maps to adVarChar with MaxLength 0 is reported
                    ' as adLongVarChar, while one with MaxLength 50 stays adVarChar.
                    result = OLSysIInterop80.AdoDbDataType.adLongVarChar
                End If

                Return result
            End Get

        End Property
        Public ReadOnly Property lAdoNetDataType() As OLSysIInterop80.AdoNetDataType Implements _GenericColumn.lAdoNetDataType
            Get
                Dim provider As New Data.Jet.JetQueryProvider()
                ' Unlike lAdoDbDataType, no MaxLength adjustment is made here, so a zero-length
                ' column keeps the provider's plain mapping.
                Return provider.GetAdoNetDataType(_realObject.DataType)
            End Get
        End Property

        Public ReadOnly Property bIstAutoIncrement() As Boolean Implements _GenericColumn.bIstAutoIncrement
            Get
                Return _realObject.IsAutoIncrement
            End Get
        End Property
        Public ReadOnly Property bIstRowVersion() As Boolean Implements _GenericColumn.bIstRowVersion
            Get
                Return _realObject.IsRowVersion
            End Get
        End Property
        Public ReadOnly Property lMaxLenght() As Integer Implements _GenericColumn.lMaxLenght
            Get
                ' Returns the raw MaxLength, so a MAX column reports 0 here even though
                ' lAdoDbDataType reports it as adLongVarChar.
                Return _realObject.MaxLength
            End Get
        End Property

        Public ReadOnly Property sName() As String Implements _GenericColumn.sName
            Get
                Return _realObject.Name
            End Get
        End Property
        ''' <summary>
        ''' No function numbers are supported. Every lFunction falls into Case Else and raises COM
        ''' error 5.
        ''' </summary>
        Function vntUniversal80(lFunction As Integer, ByRef vntParams As Array) As Object Implements _GenericColumn.vntUniversal80
            Select Case lFunction
                Case Else
                    Err.Raise(5, "OLSysIInterop80._GenericColumn(vntUniversal)", "Nicht unterstützte Funktion " + lFunction.ToString() + "!")
            End Select
        End Function
    End Class
End Namespace
