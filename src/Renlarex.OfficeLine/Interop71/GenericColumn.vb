' Exposes a column description to COM clients by wrapping a ColumnInfo and forwarding each
' property read to it. The wrapped object comes from the caller, or the parameterless constructor
' creates a new empty ColumnInfo. The two data-type properties translate ColumnInfo.DataType
' through the Jet provider's mappings. For the ADO type, text without a length is reported as a
' memo type. No member changes the wrapped column.
Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Data.Jet
Imports Renlarex.OfficeLine.Data.Schema

Namespace Interop71
<ClassInterface(ClassInterfaceType.None), _
ComDefaultInterface(GetType(OLSysIInterop71._GenericColumn)), _
ProgId("OLSysIInterop71.GenericColumn"), _
Guid("1b0783bc-8380-48bc-8d76-126e4eae162b")> _
Public Class GenericColumn
    Implements OLSysIInterop71.GenericColumn

    Private _realObject As ColumnInfo

    Public Sub New()
        Me._realObject = New ColumnInfo
    End Sub

    Public Sub New(ByVal realObject As ColumnInfo)
        Me._realObject = realObject
    End Sub

    ''' <summary>
    ''' Returns the wrapped instance itself, so .NET callers see the same object this wrapper reads
    ''' from.
    ''' </summary>
    Public ReadOnly Property GetRealObject() As ColumnInfo
        Get
            Return Me._realObject
        End Get
    End Property

    Public ReadOnly Property lAdoDbDataType() As OLSysIInterop71.AdoDbDataType Implements OLSysIInterop71._GenericColumn.lAdoDbDataType
        Get
            ' A new provider is created on every read. The mapping always follows the Jet rules,
            ' whatever the data source.
            Dim jetProvider As New JetQueryProvider
            Dim jetType As OLSysIInterop71.AdoDbDataType = jetProvider.GetAdoDbDataType(Me._realObject.DataType)
            ' Example: a varchar column with MaxLength 0 is reported as adLongVarChar, while one
            ' with MaxLength 50 stays adVarChar.
            If jetType = OLSysIInterop71.AdoDbDataType.adVarChar AndAlso Me._realObject.MaxLength = 0 Then
                'Texte ohne Längenangabe werden als Memo gehandhabt
                Return OLSysIInterop71.AdoDbDataType.adLongVarChar
            End If
            Return jetType
        End Get
    End Property

    Public ReadOnly Property lAdoNetDataType() As OLSysIInterop71.AdoNetDataType Implements OLSysIInterop71._GenericColumn.lAdoNetDataType
        Get
            Dim jetProvider As New JetQueryProvider
            ' There is no memo adjustment here, so MaxLength does not affect the ADO.NET type.
            Return jetProvider.GetAdoNetDataType(Me._realObject.DataType)
        End Get
    End Property

    Public ReadOnly Property bIstAutoIncrement() As Boolean Implements OLSysIInterop71._GenericColumn.bIstAutoIncrement
        Get
            Return Me._realObject.IsAutoIncrement
        End Get
    End Property

    Public ReadOnly Property bIstRowVersion() As Boolean Implements OLSysIInterop71._GenericColumn.bIstRowVersion
        Get
            Return Me._realObject.IsRowVersion
        End Get
    End Property

    Public ReadOnly Property lMaxLenght() As Integer Implements OLSysIInterop71._GenericColumn.lMaxLenght
        Get
            Return Me._realObject.MaxLength
        End Get
    End Property

    Public ReadOnly Property sName() As String Implements OLSysIInterop71._GenericColumn.sName
        Get
            Return Me._realObject.Name
        End Get
    End Property

    ''' <summary>Wird nicht implementiert.</summary>
    Public Function vntUniversal71(ByVal lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop71._GenericColumn.vntUniversal71
        ' Every lFunction value reaches Case Else and raises error 5 with the number in the
        ' message, so the Return below is never reached.
        Select Case lFunction
            Case Else
                Err.Raise(5, "OLSysIInterop71._GenericColumn(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
        End Select
        Return Nothing
    End Function

End Class
End Namespace
