using System;
using System.ComponentModel;
using System.Web;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>The item entity class representing the <see cref="TempPpsStlImportFaAbgleichPosItem"/> entity.</summary>
	[Serializable]
	public class TempPpsStlImportFaAbgleichPosItem : EntityItem
	{
		#region Field name constants
		/// <summary>The data property name for ID</summary>
		public const string IDFieldID = "ID";
		/// <summary>The data property name for ConnId</summary>
		public const string ConnIdFieldID = "ConnId";
		/// <summary>The data property name for IDPos</summary>
		public const string IDPosFieldID = "IDPos";
		/// <summary>The data property name for Mandant</summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>The data property name for BelPosIdFa</summary>
		public const string BelPosIdFaFieldID = "BelPosIdFa";
		/// <summary>The data property name for BelPosIdRL</summary>
		public const string BelPosIdRLFieldID = "BelPosIdRL";
		/// <summary>The data property name for Aenderungskennzeichen</summary>
		public const string AenderungskennzeichenFieldID = "Aenderungskennzeichen";
		/// <summary>The data property name for Timestamp</summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Construction
		/// <summary>
		/// Initializes a new unbound instance.
		/// </summary>
		public TempPpsStlImportFaAbgleichPosItem()
		{
		}
		
		/// <summary>
		/// Initializes a new unbound instance with initial values.
		/// </summary>
		/// <param name="iD">The data value for TempPpsStlImportFaAbgleichPosItem.ID</param>
		/// <param name="connId">The data value for TempPpsStlImportFaAbgleichPosItem.ConnId</param>
		/// <param name="iDPos">The data value for TempPpsStlImportFaAbgleichPosItem.IDPos</param>
		public TempPpsStlImportFaAbgleichPosItem(
			int iD,
			int connId,
			int iDPos)
		{
			// ID, ConnId and IDPos together form the key; the other fields stay unset until
			// assigned.
			ID = iD;
			ConnId = connId;
			IDPos = iDPos;
		}
		/// <summary>
		/// Initializes a new unbound instance by copying another.
		/// </summary>
		/// <param name="source">The source entity to copy the data from.</param>
		public TempPpsStlImportFaAbgleichPosItem(TempPpsStlImportFaAbgleichPosItem source)
		{
			// The copy takes every field, including the key, from the source.
			Clone(source);
		}
		#endregion

		#region Public properties
        /// <summary>Gets or sets the value of field <b>ID</b>.<br /><i>Informational, primary key</i></summary>
		public int ID
		{
			get { return GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>ConnId</b>.<br /><i>Informational, primary key</i></summary>
		public int ConnId
		{
			get { return GetInt32(ConnIdFieldID); }
			set { this[ConnIdFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>IDPos</b>.<br /><i>Informational, primary key</i></summary>
		public int IDPos
		{
			get { return GetInt32(IDPosFieldID); }
			set { this[IDPosFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>Mandant</b>.</summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>BelPosIdFa</b>.</summary>
		public int BelPosIdFa
		{
			get { return GetInt32(BelPosIdFaFieldID); }
			set { this[BelPosIdFaFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>BelPosIdRL</b>.</summary>
		public int BelPosIdRL
		{
			get { return GetInt32(BelPosIdRLFieldID); }
			set { this[BelPosIdRLFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>Aenderungskennzeichen</b>.</summary>
		public string Aenderungskennzeichen
		{
			// Returns null when the field holds no value; AenderungskennzeichenValue gives the
			// non-null string.
			get { return GetNullableString(AenderungskennzeichenFieldID);; }
			set { this[AenderungskennzeichenFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the non-nullable System.String value or the data type's default
		/// value if the nullable source value is true null.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string AenderungskennzeichenValue
		{
			// Reads the same field with no null, returning the string type's default used by
			// GetString.
			get { return GetString(AenderungskennzeichenFieldID); }
		}
		

        /// <summary>Gets or sets the value of field <b>Timestamp</b>.</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		
		/// <summary>Gets the entity type.</summary>
		public override Type EntityType
		{
			get { return typeof(TempPpsStlImportFaAbgleichPosItem); }
		}
		#endregion

		#region Static methods
		/// <summary>Instantiates an unbound instance with an entity adapter.</summary>
		/// <param name="adapter">The entity adapter to enlist this instance in.</param>
		/// <param name="iD">The data value for TempPpsStlImportFaAbgleichPosItem.ID</param>
		/// <param name="connId">The data value for TempPpsStlImportFaAbgleichPosItem.ConnId</param>
		/// <param name="iDPos">The data value for TempPpsStlImportFaAbgleichPosItem.IDPos</param>
		/// <returns>A new instance of the <see cref="TempPpsStlImportFaAbgleichPosItem"/> class.</returns>
		public static TempPpsStlImportFaAbgleichPosItem Create(
			IEntityAdapter adapter,
 			int iD,
			int connId,
			int iDPos)
		{
			// Only ties the new item to the adapter; nothing is saved here.
			return new TempPpsStlImportFaAbgleichPosItem(
				iD,
				connId,
				iDPos) { Adapter = adapter };
		}

		public static TempPpsStlImportFaAbgleichPosItem Fetch(IEntityAdapter adapter, int iD, int connId, int iDPos)
		{
			return Fetch(adapter, iD, connId, iDPos, false);
		}

		public static TempPpsStlImportFaAbgleichPosItem Fetch(IEntityAdapter adapter, int iD, int connId, int iDPos, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// All three key parts are added, so at most one row can match.
			queryParameters.AddClauseParameter(IDFieldID, iD);
			queryParameters.AddClauseParameter(ConnIdFieldID, connId);
			queryParameters.AddClauseParameter(IDPosFieldID, iDPos);
			return Fetch(adapter, queryParameters);
		}
		

		/// <summary>
		/// Instantiates a bound instance with an entity adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter to retrieve the data from.</param>
		/// <param name="parameters">The parameters of the fetch query.</param>
		/// <returns>A new instance of the <see cref="TempPpsStlImportFaAbgleichPosItem"/> class.</returns>
		public static TempPpsStlImportFaAbgleichPosItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsStlImportFaAbgleichPosItem>(parameters);
		}
		/// <summary>
		/// Deletes an unbound data item with the specified primary key from the database.
		/// </summary>
		/// <returns><b>true</b> if the delete operation succeeded, otherwiese <b>false</b>.</returns>
		public static bool Delete(IEntityAdapter adapter, int iD, int connId, int iDPos)
		{
			TempPpsStlImportFaAbgleichPosItem entityItem =
				new TempPpsStlImportFaAbgleichPosItem(
					iD,
					connId,
					iDPos);
			// Failure comes back as false, not as an exception.
			return adapter.TryDelete(entityItem).IsSucceeded;
		}
		#endregion

		#region Protected methods
		/// <summary>
		/// Left empty: no child entities depend on this item.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}
