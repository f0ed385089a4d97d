using System;
using ADODB;
using System.Runtime.InteropServices;

namespace Renlarex.OfficeLine.Data
{
	/// <summary>
	/// Static helper for ADO Com objects
	/// </summary>
	public static class AdoComHelper
	{
		/// <summary>
		/// Maps ADODB data type to CLR data type.
		/// </summary>
		[CLSCompliant(false)]
		public static Type GetDataType(ADODBDataType dataType)
		{
			switch (dataType) {
				case ADODBDataType.adBoolean:
					return typeof(bool);
				case ADODBDataType.adCurrency:
				case ADODBDataType.adDecimal: 
					return typeof(decimal);
				case ADODBDataType.adDate:
				case ADODBDataType.adDBDate:
				case ADODBDataType.adDBTime:
				case ADODBDataType.adDBTimeStamp:
					return typeof(DateTime);
				case ADODBDataType.adDouble: 
					return typeof(double);
				case ADODBDataType.adGUID: 
					return typeof(Guid);
				case ADODBDataType.adInteger: 
					return typeof(int);
				case ADODBDataType.adBigInt: 
					return typeof(long);
				case ADODBDataType.adBinary:
				case ADODBDataType.adVarBinary:
				case ADODBDataType.adLongVarBinary:
					return typeof(byte[]); 
				case ADODBDataType.adChar:
				case ADODBDataType.adVarChar:
				case ADODBDataType.adWChar:
				case ADODBDataType.adVarWChar:
					return typeof(string);
				case ADODBDataType.adSingle: 
					return typeof(float);
				case ADODBDataType.adSmallInt: 
					return typeof(short);
				case ADODBDataType.adTinyInt:
				case ADODBDataType.adUnsignedTinyInt:
					return typeof(byte);
				default: 
					return typeof(string);
			}
		}

		/// <summary>
		/// Closes the <see cref="Recordset"/> if needed.
		/// </summary>
		/// <param name="rs">Recordset to close</param>
		[CLSCompliant(false)]
		public static void CloseRecordset(_Recordset rs)
		{
			if (rs != null) {
				if (rs.State > 0) {
					rs.Close();
				}
			}
		}

		/// <summary>
		/// Closes the recordset and releases COM objects.
		/// </summary>
		/// <param name="rs">Recordset to close</param>
		[CLSCompliant(false)]
		public static void CloseAndReleaseRecordset(_Recordset rs)
		{
			if (rs != null) {
				CloseRecordset(rs);
				// Release com reference
				Marshal.FinalReleaseComObject(rs);
			}
		}
	}
}
