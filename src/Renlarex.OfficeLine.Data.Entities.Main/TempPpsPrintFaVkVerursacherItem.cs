/*
 * Holds one row of the TempPpsPrintFaVkVerursacher entity. Each property reads through an
 * EntityItem getter and writes through the indexer under its FieldID constant. Mandant, ConnID and
 * BelPosId form the key taken by the keyed constructor, Create, Fetch and Delete, and by FindItem
 * in the companion set. The Fetch overloads build one QueryParameterList and pass it to the
 * adapter, while Delete hands an item that carries only the key to TryDelete.
 */
using System;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

#region Using

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	///<summary>
	/// This class represents an item of entity type 'TempPpsPrintFaVkVerursacher'.
	///</summary>
	[System.Serializable()]
	public  class TempPpsPrintFaVkVerursacherItem : EntityItem
	{
		
		#region Fields

		public const string MandantFieldID = "Mandant";
		public const string ConnIDFieldID = "ConnID";
		/// <summary>
		/// The key constant is spelled BelPosId, and that exact string is what Fetch and the set's
		/// FindItem send. It therefore differs from the BelPosID field name used by
		/// TempPpsPrintFaPosItem.
		/// </summary>
		public const string BelPosIdFieldID = "BelPosId";
		public const string BelIDFieldID = "BelID";
		public const string PositionFieldID = "Position";
		public const string VorgangsnummerFieldID = "Vorgangsnummer";
		public const string AuftragsnummerFieldID = "Auftragsnummer";
		public const string ReferenznummerFieldID = "Referenznummer";
		public const string ReferenzzeichenFieldID = "Referenzzeichen";
		public const string KundennummerFieldID = "Kundennummer";
		public const string KundenmatchcodeFieldID = "Kundenmatchcode";
		public const string MengeFieldID = "Menge";
		public const string LagermengeneinheitFieldID = "Lagermengeneinheit";
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors

		/// <summary> 
		/// Initializes a new instance of the <see cref="TempPpsPrintFaVkVerursacherItem"/> class.
		/// </summary>
		public TempPpsPrintFaVkVerursacherItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintFaVkVerursacherItem"/> class.
		/// </summary>
		public TempPpsPrintFaVkVerursacherItem(System.Int16 mandant, System.Int32 connID, System.Int32 belPosId)
		{
			// Only the key is set here, and Delete depends on this constructor to address a row
			// without loading it.
			this.Mandant = mandant;
			this.ConnID = connID;
			this.BelPosId = belPosId;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintFaVkVerursacherItem"/> class.
		/// </summary>
		public TempPpsPrintFaVkVerursacherItem(TempPpsPrintFaVkVerursacherItem source)
		{
			// Clone, inherited from the base class, fills this instance from source, and nothing
			// else is set here.
			this.Clone(source);
		}

		#endregion

		#region Public Properties

		public System.Int16 Mandant
		{
			get { return base.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		public System.Int32 ConnID
		{
			get { return base.GetInt32(ConnIDFieldID); }
			set { this[ConnIDFieldID] = value; }
		}

		/// <summary>
		/// BelPosId is a non-nullable Int32 key part with no Value twin. Its getter uses GetInt32
		/// on the BelPosId constant.
		/// </summary>
		public System.Int32 BelPosId
		{
			get { return base.GetInt32(BelPosIdFieldID); }
			set { this[BelPosIdFieldID] = value; }
		}

		/// <summary>
		/// Unlike TempPpsPrintFaPosItem, BelID here is nullable and outside the key, so it gets a
		/// BelIDValue twin that reads the same field through GetInt32.
		/// </summary>
		public Nullable<System.Int32> BelID
		{
			get { return base.GetNullableInt32(BelIDFieldID); }
			set { this[BelIDFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 BelIDValue
		{
			get { return base.GetInt32(BelIDFieldID);}
		}

		public Nullable<System.Int16> Position
		{
			get { return base.GetNullableInt16(PositionFieldID); }
			set { this[PositionFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int16 PositionValue
		{
			get { return base.GetInt16(PositionFieldID);}
		}

		/// <summary>
		/// Vorgangsnummer is an Int32, while Auftragsnummer, Referenznummer and Kundennummer are
		/// strings. Each of these nullable properties has a read-only ...Value twin on the same
		/// field.
		/// </summary>
		public Nullable<System.Int32> Vorgangsnummer
		{
			get { return base.GetNullableInt32(VorgangsnummerFieldID); }
			set { this[VorgangsnummerFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 VorgangsnummerValue
		{
			get { return base.GetInt32(VorgangsnummerFieldID);}
		}

		public System.String Auftragsnummer
		{
			get { return base.GetNullableString(AuftragsnummerFieldID); }
			set { this[AuftragsnummerFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String AuftragsnummerValue
		{
			get { return base.GetString(AuftragsnummerFieldID);}
		}

		public System.String Referenznummer
		{
			get { return base.GetNullableString(ReferenznummerFieldID); }
			set { this[ReferenznummerFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String ReferenznummerValue
		{
			get { return base.GetString(ReferenznummerFieldID);}
		}

		public System.String Referenzzeichen
		{
			get { return base.GetNullableString(ReferenzzeichenFieldID); }
			set { this[ReferenzzeichenFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String ReferenzzeichenValue
		{
			get { return base.GetString(ReferenzzeichenFieldID);}
		}

		public System.String Kundennummer
		{
			get { return base.GetNullableString(KundennummerFieldID); }
			set { this[KundennummerFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String KundennummerValue
		{
			get { return base.GetString(KundennummerFieldID);}
		}

		public System.String Kundenmatchcode
		{
			get { return base.GetNullableString(KundenmatchcodeFieldID); }
			set { this[KundenmatchcodeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String KundenmatchcodeValue
		{
			get { return base.GetString(KundenmatchcodeFieldID);}
		}

		/// <summary>
		/// Menge is a nullable decimal stored independently of Lagermengeneinheit. This class does
		/// not combine or check the two together.
		/// </summary>
		public Nullable<System.Decimal> Menge
		{
			get { return base.GetNullableDecimal(MengeFieldID); }
			set { this[MengeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal MengeValue
		{
			get { return base.GetDecimal(MengeFieldID);}
		}

		public System.String Lagermengeneinheit
		{
			get { return base.GetNullableString(LagermengeneinheitFieldID); }
			set { this[LagermengeneinheitFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String LagermengeneinheitValue
		{
			get { return base.GetString(LagermengeneinheitFieldID);}
		}

		/// <summary>
		/// Timestamp has no Value twin, is hidden from data binding and property grids, and is the
		/// only field read through GetBytes.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Byte[] Timestamp
		{
			get { return base.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region Overrides

		/// <summary>
		/// EntityType reports this class itself, matching what TempPpsPrintFaVkVerursacherSet
		/// reports for its items.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(TempPpsPrintFaVkVerursacherItem); }
		}

		#endregion

		#region Entity CRUD Operations
		
		/// <summary>
		/// Creates an instance of the <see cref="TempPpsPrintFaVkVerursacherItem"/> class.
		/// </summary>
		public static TempPpsPrintFaVkVerursacherItem Create(IEntityAdapter adapter, System.Int16 mandant, System.Int32 connID, System.Int32 belPosId)
		{
			// Create only builds the keyed item and attaches the adapter after the constructor
			// runs. No database access happens here.
			return new TempPpsPrintFaVkVerursacherItem(mandant, connID, belPosId) { Adapter = adapter };
		}
		
		/// <summary>
		/// Performs a 'Select' SQL statement on the 'TempPpsPrintFaVkVerursacher' entity. Returns a <see cref="TempPpsPrintFaVkVerursacherItem"/> instance initialized with the parameters specified.
		/// </summary>
		public static TempPpsPrintFaVkVerursacherItem Fetch(IEntityAdapter adapter, System.Int16 mandant, System.Int32 connID, System.Int32 belPosId)
		{
			// Passing false means a plain key lookup never requests the uncommitted snapshot
			// option.
			return TempPpsPrintFaVkVerursacherItem.Fetch(adapter, mandant, connID, belPosId, false);
		}

		/// <summary>
		/// Performs a 'Select' SQL statement on the 'TempPpsPrintFaVkVerursacher' entity. Returns a <see cref="TempPpsPrintFaVkVerursacherItem"/> instance initialized with the parameters specified.
		/// </summary>
		public static TempPpsPrintFaVkVerursacherItem Fetch(IEntityAdapter adapter, System.Int16 mandant, System.Int32 connID, System.Int32 belPosId, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// For example, mandant 1, connID 42 and belPosId 7 become three clauses on Mandant,
			// ConnID and BelPosId, which together name one row.
			parameters.AddClauseParameter(TempPpsPrintFaVkVerursacherItem.MandantFieldID, mandant);
			parameters.AddClauseParameter(TempPpsPrintFaVkVerursacherItem.ConnIDFieldID, connID);
			parameters.AddClauseParameter(TempPpsPrintFaVkVerursacherItem.BelPosIdFieldID, belPosId);

			return TempPpsPrintFaVkVerursacherItem.Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Performs a 'Select' SQL statement on the 'TempPpsPrintFaVkVerursacher' entity. Returns a <see cref="TempPpsPrintFaVkVerursacherItem"/> instance initialized with the parameters specified.
		/// </summary>
		public static TempPpsPrintFaVkVerursacherItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter's result, including its behavior when nothing matches, is returned
			// unchanged.
			return adapter.Fetch<TempPpsPrintFaVkVerursacherItem>(parameters);
		}

		/// <summary>
		/// Performs a 'Delete' SQL statement on the 'TempPpsPrintFaVkVerursacher' entity.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, System.Int16 mandant, System.Int32 connID, System.Int32 belPosId)
		{
			// The delete item carries only the key, with no Adapter or Timestamp set.
			TempPpsPrintFaVkVerursacherItem item = new TempPpsPrintFaVkVerursacherItem(mandant, connID, belPosId);
			// Only IsSucceeded is returned, so the reason for a failed delete is not passed on.
			return adapter.TryDelete(item).IsSucceeded;
		}
		
		#endregion

		#region Constrained Data

		/// <summary>
		/// The override is empty, so a child entity passed in changes nothing on this item.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion
	}
}
