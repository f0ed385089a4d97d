' Declares managed views of COM interfaces that an external component exposes, so .NET code can
' work with its error lists, user history entries, integer lists, column metadata, recordsets and
' input masks. Nothing here is implemented: each interface is bound to the COM object through its
' Guid, and calls are dispatched by member position and DispId. The collection interfaces expose
' DispId -4 through an enumerator marshaler, so For Each works over them. Each of the ten
' interfaces also carries a vntUniversal80 member that takes a function code and a parameter array
' passed in both directions.
Imports Renlarex.OfficeLine
Imports System.Runtime.InteropServices
Imports System.Reflection


Namespace Global.OLSysIInterop80

#Region "OLSysI Interfaces"

   ''' <summary>
   ''' DefaultMember("oItem") lets late-bound VB code write errors(i) in place of errors.oItem(i);
   ''' member order and DispIds must match the COM type library, or early-bound calls reach the
   ''' wrong slot.
   ''' </summary>
   <ComImport(), Guid("DF772049-FBE2-4CC8-B7FD-84B37AEF6D38"), DefaultMember("oItem")> _
   Public Interface _ErrorCollection
      Inherits System.Collections.IEnumerable
      <DispId(1610809345)> Function nWarnings() As Integer
      ''' <summary>
      ''' All twelve vntArg parameters are Optional Object, so omitted ones reach COM as Nothing,
      ''' not as missing VARIANTs.
      ''' </summary>
      <DispId(1610809346)> Function oAdd(ByVal lNumber As Integer, ByVal sDescription As String, ByVal bWarning As Boolean, Optional ByVal vntArg1 As Object = Nothing, Optional ByVal vntArg2 As Object = Nothing, Optional ByVal vntArg3 As Object = Nothing, Optional ByVal vntArg4 As Object = Nothing, Optional ByVal vntArg5 As Object = Nothing, Optional ByVal vntArg6 As Object = Nothing, Optional ByVal vntArg7 As Object = Nothing, Optional ByVal vntArg8 As Object = Nothing, Optional ByVal vntArg9 As Object = Nothing, Optional ByVal vntArg10 As Object = Nothing, Optional ByVal vntArg11 As Object = Nothing, Optional ByVal vntArg12 As Object = Nothing) As ErrorItem
      ''' <summary>
      ''' bWarning defaults to Nothing, which for a Boolean is False, so an omitted flag records an
      ''' entry as not a warning.
      ''' </summary>
      <DispId(1610809347)> Function oAdd2(ByVal lNumber As Integer, ByVal sDescription As String, Optional ByVal sSource As String = "", Optional ByVal bWarning As Boolean = Nothing, Optional ByVal vntArg1 As Object = Nothing, Optional ByVal vntArg2 As Object = Nothing, Optional ByVal vntArg3 As Object = Nothing) As ErrorItem
      <DispId(1745027072)> ReadOnly Property nCount() As Integer
      ''' <summary>
      ''' Takes the VBA runtime's ErrObject, so callers must have a VBA.ErrObject (for example from
      ''' Microsoft.VisualBasic interop) rather than a .NET Exception.
      ''' </summary>
      <DispId(1610809348)> Function oAddErr(ByVal errObj As VBA.ErrObject, Optional ByVal sSource As String = "") As ErrorItem
      ''' <summary>
      ''' DispId 0 marks this as the COM default member, matching the DefaultMember attribute on the
      ''' interface.
      ''' </summary>
      <DispId(0)> Function oItem(ByVal nItem As Integer) As ErrorItem
      <DispId(1610809349)> Function oItemError(ByVal nItem As Integer) As ErrorItem
      <DispId(1610809350)> Function oItemWarning(ByVal nItem As Integer) As ErrorItem
      <DispId(1610809351)> Sub Clear()
      <DispId(1610809352)> Function nErrors() As Integer
      <DispId(1610809353)> Function sDescription() As String
      <DispId(1610809354)> Sub Merge(ByVal oErrors As ErrorCollection)
      ''' <summary>
      ''' DispId -4 is the standard COM enumeration id; the custom marshaler turns the server's
      ''' IEnumVARIANT into an IEnumerator, and Shadows replaces the inherited
      ''' IEnumerable.GetEnumerator so that For Each goes through this marshaled call.
      ''' </summary>
      <DispId(-4)> _
      Shadows Function GetEnumerator() As <MarshalAs(UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> System.Collections.IEnumerator
      ''' <summary>
      ''' vntParams is ByRef with In and Out, so the array is marshaled to the server and copied
      ''' back, and the caller sees any changes the server makes to it.
      ''' </summary>
      <DispId(1610809355)> Function vntUniversal80(ByVal lFunction As Integer, <[In](), Out()> ByRef vntParams As System.Array) As Object
   End Interface

   <ComImport(), Guid("6B5D199B-D1CE-4B06-8CE1-E0477B83B1E4")> _
   Public Interface _ErrorItem
      <DispId(1745027075)> Property lNumber() As Integer
      <DispId(1745027074)> ReadOnly Property bWarning() As Boolean
      <DispId(1745027073)> Property sDescription() As String
      <DispId(1745027072)> Property sSource() As String
      <DispId(1610809348)> Function vntUniversal80(ByVal lFunction As Integer, <[In](), Out()> ByRef vntParams As System.Array) As Object
   End Interface

   <ComImport(), Guid("F5742231-B563-4FE9-897C-BA6660190C81"), DefaultMember("oItem")> _
   Public Interface _HistUserCollection
      Inherits System.Collections.IEnumerable
      <DispId(1745027072)> ReadOnly Property nCount() As Integer
      ''' <summary>
      ''' The index is an Object (VARIANT), so the server can accept a number or another key type;
      ''' which kinds it accepts is decided on the COM side.
      ''' </summary>
      <DispId(0)> Function oItem(ByVal vntIndex As Object) As HistUser
      <DispId(-4)> _
      Shadows Function GetEnumerator() As <MarshalAs(UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> System.Collections.IEnumerator
      <DispId(1610809345)> Function vntUniversal80(ByVal lFunction As Integer, <[In](), Out()> ByRef vntParams As System.Array) As Object
   End Interface

   <ComImport(), Guid("62FCED6D-1EFC-43B7-87A5-7A94759292E1")> _
   Public Interface _HistUser
      <DispId(1745027073)> ReadOnly Property sUserName() As String
      <DispId(1745027072)> ReadOnly Property sDisplayName() As String
      <DispId(1610809346)> Function vntUniversal80(ByVal lFunction As Integer, <[In](), Out()> ByRef vntParams As System.Array) As Object
   End Interface

   <ComImport(), Guid("1CD8955B-08C2-4E68-ABFC-27DA502EA29A")> _
   Public Interface _Int32Collection
      Inherits System.Collections.IEnumerable
      <DispId(-4)> _
      Shadows Function GetEnumerator() As <MarshalAs(UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> System.Collections.IEnumerator
      <DispId(1610809344)> Function Count() As Integer
      ''' <summary>
      ''' key is optional and defaults to Nothing, so an entry added without a key is reachable by
      ''' position only.
      ''' </summary>
      <DispId(1610809345)> Sub Add(ByVal value As Integer, Optional ByVal key As String = Nothing)
      <DispId(1610809346)> Sub Remove(ByVal index As Integer)
      <DispId(1610809347)> Function vntUniversal80(ByVal lFunction As Integer, <[In](), Out()> ByRef vntParams As System.Array) As Object
      ''' <summary>
      ''' No DispId attribute is given, but the Default keyword still gives VB indexer syntax; the
      ''' member's position in the interface must still match the COM layout.
      ''' </summary>
      Default ReadOnly Property Item(ByVal index As Object) As Integer
   End Interface

   <ComImport(), Guid("21BF552E-410A-48B8-9F99-D942DB5B75C7")> _
   Public Interface _IntegerList
      Inherits System.Collections.IEnumerable
      <DispId(-4)> _
      Shadows Function GetEnumerator() As <MarshalAs(UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> System.Collections.IEnumerator
      <DispId(1610809344)> Function Count() As Integer
      <DispId(1610809345)> Sub Add(ByVal lValue As Integer)
      <DispId(1610809346)> Sub Remove(ByVal index As Integer)
      <DispId(1610809347)> Function vntUniversal80(ByVal lFunction As Integer, <[In](), Out()> ByRef vntParams As System.Array) As Object
      ''' <summary>
      ''' Unlike _Int32Collection, this indexer takes an Integer only, so string keys cannot be
      ''' passed here.
      ''' </summary>
      Default ReadOnly Property Item(ByVal index As Integer) As Integer
   End Interface

   ''' <summary>
   ''' Describes one column; the two data-type properties report the same column in the ADO and
   ''' ADO.NET type systems.
   ''' </summary>
   <ComImport(), Guid("B33AB25E-790E-448A-9D78-C133CD8DE404")> _
   Public Interface _GenericColumn
      <DispId(1745027077)> ReadOnly Property sName() As String
      <DispId(1745027076)> ReadOnly Property lMaxLenght() As Integer
      ''' <summary>
      ''' Returns enums defined elsewhere in this assembly; the enum values have to match the
      ''' server's numbers, because COM passes them as plain integers.
      ''' </summary>
      <DispId(1745027075)> ReadOnly Property lAdoDbDataType() As AdoDbDataType
      <DispId(1745027074)> ReadOnly Property lAdoNetDataType() As AdoNetDataType
      <DispId(1745027073)> ReadOnly Property bIstRowVersion() As Boolean
      <DispId(1745027072)> ReadOnly Property bIstAutoIncrement() As Boolean
      <DispId(1610809350)> Function vntUniversal80(ByVal lFunction As Integer, <[In](), Out()> ByRef vntParams As System.Array) As Object
   End Interface

   <ComImport(), Guid("5ABFDB54-553D-4B70-8BCB-2D0145540BB9")> _
   Public Interface _GenericColumnCollection
      Inherits System.Collections.IEnumerable
      <DispId(-4)> _
      Shadows Function GetEnumerator() As <MarshalAs(UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> System.Collections.IEnumerator
      <DispId(1610809344)> Function lCount() As Integer
      ''' <summary>
      ''' Indexer by VARIANT, so callers can pass a column position or a name, depending on what the
      ''' server accepts.
      ''' </summary>
      <DispId(0)> Default ReadOnly Property Item(ByVal vntIndex As Object) As GenericColumn
      <DispId(1610809345)> Function vntUniversal80(ByVal lFunction As Integer, <[In](), Out()> ByRef vntParams As System.Array) As Object
   End Interface

   ''' <summary>
   ''' Cursor-style access: callers move with MoveFirst, MoveNext and the other Move methods, check
   ''' EOF and BOF before reading value, and finish with CloseRs.
   ''' </summary>
   <ComImport(), Guid("4D154A27-7A87-4145-BBEE-ABF48AFB12F3")>
   Public Interface _GenericRecordset
      <DispId(1610809349)> Sub CloseRs()
      <DispId(1610809350)> Sub MoveFirst()
      <DispId(1610809351)> Sub MoveLast()
      <DispId(1610809352)> Sub MoveNext()
      <DispId(1610809353)> Sub MovePrevious()
      ''' <summary>
      ''' lStartingPoint defaults to the Current bookmark, so Move(n) moves relative to the present
      ''' row.
      ''' </summary>
      <DispId(1610809354)> Sub Move(ByVal lNbOfRecords As Integer, Optional ByVal lStartingPoint As GenericRecordsetBookmarkEnum = GenericRecordsetBookmarkEnum.Current)
      <DispId(1610809355)> Sub AddNew()
      <DispId(1610809356)> Sub Update()
      <DispId(1610809357)> Sub Delete()
      <DispId(1610809358)> Sub CancelUpdate()
      <DispId(1745027076)> ReadOnly Property colFields() As GenericColumnCollection
      <DispId(1745027075)> ReadOnly Property EOF() As Boolean
      <DispId(1745027074)> ReadOnly Property BOF() As Boolean
      <DispId(1745027073)> ReadOnly Property RecordCount() As Integer
      <DispId(1745027072)> ReadOnly Property FieldCount() As Integer
      ''' <summary>
      ''' DispId 0 makes value the default property, so rs("Name") or rs(0) reads or writes a field
      ''' of the current row.
      ''' </summary>
      <DispId(0)> Default Property value(ByVal index As Object) As Object
      <DispId(1610809359)> Function vntUniversal80(ByVal lFunction As Integer, <[In](), Out()> ByRef vntParams As System.Array) As Object
   End Interface

   <ComImport(), Guid("B91256B0-0DA3-4D42-A8A7-F8FC62C81B07")> _
   Public Interface _InputMask
      <DispId(1745027076)> ReadOnly Property sPresets() As String
      <DispId(1745027075)> ReadOnly Property sMask() As String
      <DispId(1745027074)> ReadOnly Property sLwb() As String
      <DispId(1745027073)> ReadOnly Property sUpb() As String
      <DispId(1745027072)> ReadOnly Property sShortcuts() As String
      ''' <summary>
      ''' bValid is an Optional ByRef parameter, so the server may write back into a variable the
      ''' caller passes; when it is omitted, VB passes a temporary and any value written is lost.
      ''' </summary>
      <DispId(1610809349)> Function sFormat(ByVal sExp As String, Optional ByVal bPartial As Boolean = False, Optional ByRef bValid As Boolean = False) As String
      <DispId(1610809350)> Function nEvalPresetLen(ByVal sKey As String) As Short
      <DispId(1610809351)> Function vntUniversal80(ByVal lFunction As Integer, <[In](), Out()> ByRef vntParams As System.Array) As Object
   End Interface

#End Region

End Namespace
