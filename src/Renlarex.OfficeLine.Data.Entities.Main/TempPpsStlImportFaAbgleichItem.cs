using System;
using System.ComponentModel;
using System.Web;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>The item entity class representing the <see cref="TempPpsStlImportFaAbgleichItem"/> entity.</summary>
	[Serializable]
	public class TempPpsStlImportFaAbgleichItem : EntityItem
	{
		#region Field name constants
		/// <summary>The data property name for ID</summary>
		public const string IDFieldID = "ID";
		/// <summary>The data property name for ConnId</summary>
		public const string ConnIdFieldID = "ConnId";
		/// <summary>The data property name for ImportTan</summary>
		public const string ImportTanFieldID = "ImportTan";
		/// <summary>The data property name for Mandant</summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>The data property name for BelIDFa</summary>
		public const string BelIDFaFieldID = "BelIDFa";
		/// <summary>The data property name for BelPosIdFaParent</summary>
		public const string BelPosIdFaParentFieldID = "BelPosIdFaParent";
		/// <summary>The data property name for BelIdFaNachfolger</summary>
		public const string BelIdFaNachfolgerFieldID = "BelIdFaNachfolger";
		/// <summary>The data property name for IstFaNeuanlage</summary>
		public const string IstFaNeuanlageFieldID = "IstFaNeuanlage";
		/// <summary>The data property name for Aktualisieren</summary>
		public const string AktualisierenFieldID = "Aktualisieren";
		/// <summary>The data property name for Timestamp</summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Construction
		/// <summary>
		/// Initializes a new unbound instance.
		/// </summary>
		public TempPpsStlImportFaAbgleichItem()
		{
		}
		
		/// <summary>
		/// Initializes a new unbound instance with initial values.
		/// </summary>
		/// <param name="iD">The data value for TempPpsStlImportFaAbgleichItem.ID</param>
		/// <param name="connId">The data value for TempPpsStlImportFaAbgleichItem.ConnId</param>
		public TempPpsStlImportFaAbgleichItem(
			int iD,
			int connId)
		{
			// ID and ConnId together form the key; the other fields stay unset until assigned.
			ID = iD;
			ConnId = connId;
		}
		/// <summary>
		/// Initializes a new unbound instance by copying another.
		/// </summary>
		/// <param name="source">The source entity to copy the data from.</param>
		public TempPpsStlImportFaAbgleichItem(TempPpsStlImportFaAbgleichItem source)
		{
			// The copy carries the same key, so it identifies the same row as the source.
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
		

        /// <summary>Gets or sets the value of field <b>ImportTan</b>.</summary>
		public int ImportTan
		{
			get { return GetInt32(ImportTanFieldID); }
			set { this[ImportTanFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>Mandant</b>.</summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>BelIDFa</b>.</summary>
		public int BelIDFa
		{
			get { return GetInt32(BelIDFaFieldID); }
			set { this[BelIDFaFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>BelPosIdFaParent</b>.</summary>
		public int BelPosIdFaParent
		{
			get { return GetInt32(BelPosIdFaParentFieldID); }
			set { this[BelPosIdFaParentFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>BelIdFaNachfolger</b>.</summary>
		public int BelIdFaNachfolger
		{
			get { return GetInt32(BelIdFaNachfolgerFieldID); }
			set { this[BelIdFaNachfolgerFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>IstFaNeuanlage</b>.</summary>
		public bool IstFaNeuanlage
		{
			// The flag is stored as a short; any nonzero value, including -1, reads as true.
			get { return Convert.ToBoolean(GetInt16(IstFaNeuanlageFieldID)); }
			set
			{
				// Stores true as -1 and false as 0, never as 1.
				if (value)
					this[IstFaNeuanlageFieldID] = (short)(-1);
				else
					this[IstFaNeuanlageFieldID] = (short)0;
			}
		}
		

        /// <summary>Gets or sets the value of field <b>Aktualisieren</b>.</summary>
		public bool Aktualisieren
		{
			// Any nonzero stored value reads as true, not only the -1 written by the setter.
			get { return Convert.ToBoolean(GetInt16(AktualisierenFieldID)); }
			set
			{
				// True is written as -1 and false as 0, the same encoding used by IstFaNeuanlage.
				if (value)
					this[AktualisierenFieldID] = (short)(-1);
				else
					this[AktualisierenFieldID] = (short)0;
			}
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
			get { return typeof(TempPpsStlImportFaAbgleichItem); }
		}
		#endregion

		#region Static methods
		/// <summary>Instantiates an unbound instance with an entity adapter.</summary>
		/// <param name="adapter">The entity adapter to enlist this instance in.</param>
		/// <param name="iD">The data value for TempPpsStlImportFaAbgleichItem.ID</param>
		/// <param name="connId">The data value for TempPpsStlImportFaAbgleichItem.ConnId</param>
		/// <returns>A new instance of the <see cref="TempPpsStlImportFaAbgleichItem"/> class.</returns>
		public static TempPpsStlImportFaAbgleichItem Create(
			IEntityAdapter adapter,
 			int iD,
			int connId)
		{
			// The item is only tied to the adapter; no row is written here.
			return new TempPpsStlImportFaAbgleichItem(
				iD,
				connId) { Adapter = adapter };
		}

		public static TempPpsStlImportFaAbgleichItem Fetch(IEntityAdapter adapter, int iD, int connId)
		{
			return Fetch(adapter, iD, connId, false);
		}

		public static TempPpsStlImportFaAbgleichItem Fetch(IEntityAdapter adapter, int iD, int connId, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// Both key parts are added, so the query matches at most one row.
			queryParameters.AddClauseParameter(IDFieldID, iD);
			queryParameters.AddClauseParameter(ConnIdFieldID, connId);
			return Fetch(adapter, queryParameters);
		}
		

		/// <summary>
		/// Instantiates a bound instance with an entity adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter to retrieve the data from.</param>
		/// <param name="parameters">The parameters of the fetch query.</param>
		/// <returns>A new instance of the <see cref="TempPpsStlImportFaAbgleichItem"/> class.</returns>
		public static TempPpsStlImportFaAbgleichItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsStlImportFaAbgleichItem>(parameters);
		}
		/// <summary>
		/// Deletes an unbound data item with the specified primary key from the database.
		/// </summary>
		/// <returns><b>true</b> if the delete operation succeeded, otherwiese <b>false</b>.</returns>
		public static bool Delete(IEntityAdapter adapter, int iD, int connId)
		{
			TempPpsStlImportFaAbgleichItem entityItem =
				new TempPpsStlImportFaAbgleichItem(
					iD,
					connId);
			// A failed delete returns false and does not throw.
			return adapter.TryDelete(entityItem).IsSucceeded;
		}
		#endregion

		#region Protected methods
		/// <summary>
		/// Left empty: this item has no child entities whose data must follow it.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}
