/*
 * PicklistenPosFLifoItem is a row keyed by PickPosID, BestandsID and Mandant. It carries a
 * nullable withdrawal quantity, unit price, Zugangskennung string, Eingangsdatum and a Timestamp,
 * all held in the base field store under the FieldID constants. Each nullable field has a
 * read-only Value twin that reads the same key through a non-nullable getter and is hidden from
 * designers. Creation, loading and deletion go through an IEntityAdapter, and the Fetch overloads
 * funnel into a single QueryParameterList call.
 */
using Renlarex.OfficeLine.Data;
using System;
using System.ComponentModel;
using System.Text;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region PicklistenPosFLifoItem

	[Serializable]
	public class PicklistenPosFLifoItem : EntityItem
	{

		#region Constructors / Destructor

		public PicklistenPosFLifoItem()
		{
		}

		/// <summary>
		/// Sets only the three key fields; the quantity, price, text and date fields stay unset.
		/// </summary>
		public PicklistenPosFLifoItem(Int32 pickPosID, Int32 bestandsID, Int16 mandant)
		{
			this.PickPosID = pickPosID;
			this.BestandsID = bestandsID;
			this.Mandant = mandant;
		}

		public PicklistenPosFLifoItem(PicklistenPosFLifoItem source)
		{
			// No key field is reset after Clone, so the copy keeps the source's PickPosID,
			// BestandsID and Mandant.
			this.Clone(source);
		}
		#endregion
		#region Data Properties
		/// <summary>
		/// Spelled PickPosID here but PickPosId in PicklistenPosChargenItem; the FLifo set's
		/// queries and FindItem use this spelling.
		/// </summary>
		public const string PickPosIDFieldID = "PickPosID";
		public Int32 PickPosID
		{
			get { return base.GetInt32(PickPosIDFieldID); }
			set { base[PickPosIDFieldID] = value; }
		}

		public const string BestandsIDFieldID = "BestandsID";
		public Int32 BestandsID
		{
			get { return base.GetInt32(BestandsIDFieldID); }
			set { base[BestandsIDFieldID] = value; }
		}

		public const string MandantFieldID = "Mandant";
		public Int16 Mandant
		{
			get { return base.GetInt16(MandantFieldID); }
			set { base[MandantFieldID] = value; }
		}

		public const string EntnahmemengeLMEFieldID = "EntnahmemengeLME";
		public Decimal? EntnahmemengeLME
		{
			get { return base.GetNullableDecimal(EntnahmemengeLMEFieldID); }
			set { base[EntnahmemengeLMEFieldID] = value; }
		}

		/// <summary>
		/// A read-only, non-nullable view of EntnahmemengeLME through GetDecimal.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal EntnahmemengeLMEValue
		{
			get { return base.GetDecimal(EntnahmemengeLMEFieldID); }
		}

		public const string EinzelpreisFieldID = "Einzelpreis";
		public Decimal? Einzelpreis
		{
			get { return base.GetNullableDecimal(EinzelpreisFieldID); }
			set { base[EinzelpreisFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal EinzelpreisValue
		{
			get { return base.GetDecimal(EinzelpreisFieldID); }
		}

		public const string ZugangskennungFieldID = "Zugangskennung";
		public String Zugangskennung
		{
			// Reads through GetNullableString, while ZugangskennungValue reads the same field
			// through GetString.
			get { return base.GetNullableString(ZugangskennungFieldID); }
			set { base[ZugangskennungFieldID] = value; }
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public String ZugangskennungValue
		{
			get { return base.GetString(ZugangskennungFieldID); }
		}

		public const string EingangsdatumFieldID = "Eingangsdatum";
		public DateTime? Eingangsdatum
		{
			get { return base.GetNullableDateTime(EingangsdatumFieldID); }
			set { base[EingangsdatumFieldID] = value; }
		}

		/// <summary>
		/// A read-only, non-nullable view of Eingangsdatum through GetDateTime.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime EingangsdatumValue
		{
			get { return base.GetDateTime(EingangsdatumFieldID); }
		}
		
		public const string TimestampFieldID = "Timestamp";
		[HiddenForDataBinding]
		[Browsable(false)]
		public Byte[] Timestamp
		{
			get { return base.GetBytes(TimestampFieldID); }
			set { base[TimestampFieldID] = value; }
		}
		#endregion
		#region Entity Properties
		public override Type EntityType
		{
			get { return typeof(PicklistenPosFLifoItem);}
		}
		#endregion

		#region Factory Methods

		public static PicklistenPosFLifoItem Create(IEntityAdapter adapter, Int32 pickPosID, Int32 bestandsID, Int16 mandant)
		{
			return new PicklistenPosFLifoItem(pickPosID, bestandsID, mandant){Adapter = adapter};
		}

		public static PicklistenPosFLifoItem Fetch(IEntityAdapter adapter, Int32 pickPosID, Int32 bestandsID, Int16 mandant)
		{
			// Defaults to a committed read by passing uncommittedSnapshot as false.
			return Fetch(adapter, pickPosID, bestandsID, mandant, false);
		}

		public static PicklistenPosFLifoItem Fetch(IEntityAdapter adapter, Int32 pickPosID, Int32 bestandsID, Int16 mandant, bool uncommittedSnapshot)
		{
			// Example: the key (12, 300, 1) becomes the clauses PickPosID = 12, BestandsID = 300
			// and Mandant = 1, which then go to the QueryParameterList overload.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(PickPosIDFieldID, pickPosID);
			parameters.AddClauseParameter(BestandsIDFieldID, bestandsID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		public static PicklistenPosFLifoItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PicklistenPosFLifoItem>(parameters);
		}
		
		public static Boolean Delete(IEntityAdapter adapter, Int32 pickPosID, Int32 bestandsID, Int16 mandant)
		{
			// Builds a key-only item without adapter or Timestamp, passes it to TryDelete and
			// returns only IsSucceeded.
			PicklistenPosFLifoItem entity = new PicklistenPosFLifoItem(pickPosID, bestandsID, mandant);
			return adapter.TryDelete(entity).IsSucceeded;
		}

		#endregion

		/// <summary>
		/// No child relation is declared on this entity, so there is nothing to copy onto children.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
	#endregion
}
