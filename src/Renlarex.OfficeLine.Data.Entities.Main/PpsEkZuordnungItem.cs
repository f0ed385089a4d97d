using System;
using System.ComponentModel;
using System.Data.Common;
using System.Xml.Serialization;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Item class

	/// <summary>
	/// Represents an item/row of the PpsEkZuordnung table.
	/// </summary>
	[Serializable]
	public class PpsEkZuordnungItem : EntityItem
	{
		#region Field ID constants

		/// <summary>The unique identifier of the VorPosID field (value = "VorPosID").</summary>
		public const string VorPosIDFieldID = "VorPosID";
		/// <summary>The unique identifier of the BelPosIDFa field (value = "BelPosIDFa").</summary>
		public const string BelPosIDFaFieldID = "BelPosIDFa";
		/// <summary>The unique identifier of the Mandant field (value = "Mandant").</summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>The unique identifier of the Artikelnummer field (value = "Artikelnummer").</summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";
		/// <summary>The unique identifier of the AuspraegungID field (value = "AuspraegungID").</summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";
		/// <summary>The unique identifier of the BelIDBest field (value = "BelIDBest").</summary>
		public const string BelIDBestFieldID = "BelIDBest";
		/// <summary>The unique identifier of the BelPosIDBest field (value = "BelPosIDBest").</summary>
		public const string BelPosIDBestFieldID = "BelPosIDBest";
		/// <summary>The unique identifier of the BelegnummerBest field (value = "BelegnummerBest").</summary>
		public const string BelegnummerBestFieldID = "BelegnummerBest";
		/// <summary>The unique identifier of the BelIDFa field (value = "BelIDFa").</summary>
		public const string BelIDFaFieldID = "BelIDFa";
		/// <summary>The unique identifier of the MengeZugeordnet field (value = "MengeZugeordnet").</summary>
		public const string MengeZugeordnetFieldID = "MengeZugeordnet";
		/// <summary>The unique identifier of the MengeNKS field (value = "MengeNKS").</summary>
		public const string MengeNKSFieldID = "MengeNKS";
		/// <summary>The unique identifier of the Bedarfsdatum field (value = "Bedarfsdatum").</summary>
		public const string BedarfsdatumFieldID = "Bedarfsdatum";
		/// <summary>The unique identifier of the IstErledigt field (value = "IstErledigt").</summary>
		public const string IstErledigtFieldID = "IstErledigt";
		/// <summary>The unique identifier of the Timestamp field (value = "Timestamp").</summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors

		/// <summary>Initializes a new instance.</summary>
		public PpsEkZuordnungItem()
			: base()
		{
		}

		/// <summary>Initializes a new instance.</summary>
		/// <param name="vorPosID">Value to set for the <see cref="VorPosID"/> member.</param>
		/// <param name="belPosIDFa">Value to set for the <see cref="BelPosIDFa"/> member.</param>
		/// <param name="mandant">Value to set for the <see cref="Mandant"/> member.</param>
		public PpsEkZuordnungItem(int vorPosID, int belPosIDFa, short mandant)
		{
			// The three values set here form the primary key; Fetch, Delete and FindItem all match
			// on exactly these fields.
			this.VorPosID = vorPosID;
			this.BelPosIDFa = belPosIDFa;
			this.Mandant = mandant;
		}

		/// <summary>Initializes a new instance using the specified item as the source.</summary>
		/// <param name="source">The source item to copy the values from.</param>
		public PpsEkZuordnungItem(PpsEkZuordnungItem source)
		{
			// Copies every field value of the source through the base class, including the key and
			// the Timestamp.
			base.Clone(source);
		}

		#endregion

		#region Properties

		/// <summary>Gets/sets the value of the VorPosID field.</summary>
		public int VorPosID
		{
			// Returned as a plain int; whatever GetInt32 yields for an unset or null field is
			// returned as is.
			get { return GetInt32(VorPosIDFieldID); }
			set { this[VorPosIDFieldID] = value; }
		}

		/// <summary>Gets/sets the value of the BelPosIDFa field.</summary>
		public int BelPosIDFa
		{
			get { return GetInt32(BelPosIDFaFieldID); }
			set { this[BelPosIDFaFieldID] = value; }
		}

		/// <summary>Gets/sets the value of the Mandant field.</summary>
		public short Mandant
		{
			// Mandant is part of the key, so rows of different companies never share a key even
			// with equal position IDs.
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>Gets/sets the value of the Artikelnummer field.</summary>
		public string Artikelnummer
		{
			// Null is passed through; use ArtikelnummerValue when a non-null string is wanted.
			get { return GetNullableString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		}

		/// <summary>Returns the value of the Artikelnummer field. Handles cases where the value is null.</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ArtikelnummerValue
		{
			// Reads the same field as Artikelnummer through GetString instead of
			// GetNullableString, so the null case is left to that method.
			get { return GetString(ArtikelnummerFieldID); }
		}

		/// <summary>Gets/sets the value of the AuspraegungID field.</summary>
		public int? AuspraegungID
		{
			// A null here means no variant is assigned to the item.
			get { return GetNullableInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		}

		/// <summary>Returns the value of the AuspraegungID field. Handles cases where the value is null.</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int AuspraegungIDValue
		{
			// Reads the nullable field through GetInt32, so a null variant does not come back as
			// null.
			get { return GetInt32(AuspraegungIDFieldID); }
		}

		/// <summary>Gets/sets the value of the BelIDBest field.</summary>
		public int? BelIDBest
		{
			// Null until the demand position is assigned to a purchase order.
			get { return GetNullableInt32(BelIDBestFieldID); }
			set { this[BelIDBestFieldID] = value; }
		}

		/// <summary>Returns the value of the BelIDBest field. Handles cases where the value is null.</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int BelIDBestValue
		{
			get { return GetInt32(BelIDBestFieldID); }
		}

		/// <summary>Gets/sets the value of the BelPosIDBest field.</summary>
		public int? BelPosIDBest
		{
			// Null until the demand position is assigned to a purchase order line.
			get { return GetNullableInt32(BelPosIDBestFieldID); }
			set { this[BelPosIDBestFieldID] = value; }
		}

		/// <summary>Returns the value of the BelPosIDBest field. Handles cases where the value is null.</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int BelPosIDBestValue
		{
			get { return GetInt32(BelPosIDBestFieldID); }
		}

		/// <summary>Gets/sets the value of the BelegnummerBest field.</summary>
		public int? BelegnummerBest
		{
			get { return GetNullableInt32(BelegnummerBestFieldID); }
			set { this[BelegnummerBestFieldID] = value; }
		}

		/// <summary>Returns the value of the BelegnummerBest field. Handles cases where the value is null.</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int BelegnummerBestValue
		{
			get { return GetInt32(BelegnummerBestFieldID); }
		}

		/// <summary>Gets/sets the value of the BelIDFa field.</summary>
		public int? BelIDFa
		{
			get { return GetNullableInt32(BelIDFaFieldID); }
			set { this[BelIDFaFieldID] = value; }
		}

		/// <summary>Returns the value of the BelIDFa field. Handles cases where the value is null.</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int BelIDFaValue
		{
			get { return GetInt32(BelIDFaFieldID); }
		}

		/// <summary>Gets/sets the value of the MengeZugeordnet field.</summary>
		public decimal MengeZugeordnet
		{
			// Stored as decimal; MengeNKS holds its number of decimals, so both should be set
			// together.
			get { return GetDecimal(MengeZugeordnetFieldID); }
			set { this[MengeZugeordnetFieldID] = value; }
		}

		/// <summary>Gets/sets the value of the MengeNKS field.</summary>
		public short MengeNKS
		{
			// Number of decimal places for MengeZugeordnet, e.g. 2 for a quantity shown as 12.50.
			get { return GetInt16(MengeNKSFieldID); }
			set { this[MengeNKSFieldID] = value; }
		}

		/// <summary>Gets/sets the value of the Bedarfsdatum field.</summary>
		public DateTime? Bedarfsdatum
		{
			get { return GetNullableDateTime(BedarfsdatumFieldID); }
			set { this[BedarfsdatumFieldID] = value; }
		}

		/// <summary>Returns the value of the Bedarfsdatum field. Handles cases where the value is null.</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime BedarfsdatumValue
		{
			// Non-null view of Bedarfsdatum; whatever GetDateTime yields for a null field is
			// returned.
			get { return GetDateTime(BedarfsdatumFieldID); }
		}

		/// <summary>Gets/sets the value of the IstErledigt field.</summary>
		public short IstErledigt
		{
			// Held as a short rather than a bool.
			get { return GetInt16(IstErledigtFieldID); }
			set { this[IstErledigtFieldID] = value; }
		}

		/// <summary>Gets/sets the value of the Timestamp field.</summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// Hidden from binding and browsing; the value is kept on the item with the rest of its
			// fields.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>Gets the type of the entity, namely this class.</summary>
		public override Type EntityType
		{
			get { return typeof(PpsEkZuordnungItem); }
		}

		#endregion

		#region Methods

		/// <summary>Creates a new instance bound to the specified adapter.</summary>
		public static PpsEkZuordnungItem Create(IEntityAdapter adapter, int vorPosID, int belPosIDFa, short mandant)
		{
			// The adapter is attached here so the new item is bound to it; the constructor alone
			// leaves Adapter unset.
			return new PpsEkZuordnungItem(vorPosID, belPosIDFa, mandant) { Adapter = adapter };
		}

		/// <summary>Fetches the item with the specified primary key.</summary>
		/// <param name="adapter">The adapter instance.</param>
		public static PpsEkZuordnungItem Fetch(IEntityAdapter adapter, int vorPosID, int belPosIDFa, short mandant)
		{
			// Reads with uncommittedSnapshot off.
			return Fetch(adapter, vorPosID, belPosIDFa, mandant, false);
		}

		/// <summary>Fetches the item with the specified primary key.</summary>
		/// <param name="adapter">The adapter instance.</param>
		/// <param name="uncommittedSnapshot">Value to set for the "Isolation Level=Snapshot;Read Uncommitted" DBMS-option.</param>
		public static PpsEkZuordnungItem Fetch(IEntityAdapter adapter, int vorPosID, int belPosIDFa, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// Sets the "Isolation Level=Snapshot;Read Uncommitted" option for this read only.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All three key fields are added so at most one row can match.
			parameters.AddClauseParameter(PpsEkZuordnungItem.VorPosIDFieldID, vorPosID);
			parameters.AddClauseParameter(PpsEkZuordnungItem.BelPosIDFaFieldID, belPosIDFa);
			parameters.AddClauseParameter(PpsEkZuordnungItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>Fetches the item with the specified primary key.</summary>
		/// <param name="parameters">Container with parameters to use for fetching the item.</param>
		public static PpsEkZuordnungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The result is cast to this type; the adapter's return value is passed on without a
			// check.
			return (PpsEkZuordnungItem)adapter.Fetch<PpsEkZuordnungItem>(parameters);
		}

		/// <summary>Deletes the specified item from the table when the specified adapter contains one having the same primary key.</summary>
		public static bool Delete(IEntityAdapter adapter, int vorPosID, int belPosIDFa, short mandant)
		{
			// Only the key is needed to delete; the other fields of this temporary item stay
			// unset.
			PpsEkZuordnungItem item = new PpsEkZuordnungItem(vorPosID, belPosIDFa, mandant);
			// Returns false instead of throwing when the adapter reports the delete did not
			// succeed.
			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion

		#region EntityItem members

		/// <summary>Updates related entities so that they do not contain invalid references after the primary key has been changed.</summary>
		/// <param name="childEntity">Entity to update.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// none
		}

		#endregion
	}

	#endregion
}
