/*
 * PicklistenPosChargenItem is a row keyed by PickPosId, Charge and Mandant, carrying a nullable
 * MengeBasis amount and a Timestamp, all held in the base field store under the FieldID constants.
 * Creation, loading and deletion go through an IEntityAdapter. The Fetch overloads narrow step by
 * step to the one that gives the adapter a QueryParameterList built from the three key values.
 */
using Renlarex.OfficeLine.Data;
using System;
using System.ComponentModel;
using System.Text;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region PicklistenPosChargenItem

	[Serializable]
	public class PicklistenPosChargenItem : EntityItem
	{

		#region Constructors / Destructor

		public PicklistenPosChargenItem()
		{
		}

		/// <summary>
		/// Sets the three key fields that together identify the row; MengeBasis and Timestamp stay
		/// unset.
		/// </summary>
		public PicklistenPosChargenItem(Int32 pickPosId, String charge, Int16 mandant)
		{
			this.PickPosId = pickPosId;
			this.Charge = charge;
			this.Mandant = mandant;
		}

		public PicklistenPosChargenItem(PicklistenPosChargenItem source)
		{
			// Unlike the PicklistenItem copy constructor, no key field is reset afterwards, so the
			// copy keeps the source's full three-part key.
			this.Clone(source);
		}
		#endregion
		#region Data Properties
		public const string PickPosIdFieldID = "PickPosId";
		public Int32 PickPosId
		{
			get { return base.GetInt32(PickPosIdFieldID); }
			set { base[PickPosIdFieldID] = value; }
		}

		public const string ChargeFieldID = "Charge";
		public String Charge
		{
			get { return base.GetString(ChargeFieldID); }
			set { base[ChargeFieldID] = value; }
		}

		public const string MandantFieldID = "Mandant";
		public Int16 Mandant
		{
			get { return base.GetInt16(MandantFieldID); }
			set { base[MandantFieldID] = value; }
		}

		public const string MengeBasisFieldID = "MengeBasis";
		public Decimal? MengeBasis
		{
			get { return base.GetNullableDecimal(MengeBasisFieldID); }
			set { base[MengeBasisFieldID] = value; }
		}

		/// <summary>
		/// A read-only, non-nullable view of MengeBasis through GetDecimal, hidden from designers
		/// so only the nullable property is shown.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal MengeBasisValue
		{
			get { return base.GetDecimal(MengeBasisFieldID); }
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
			get { return typeof(PicklistenPosChargenItem); }
		}
		#endregion
		#region Factory Methods

		public static PicklistenPosChargenItem Create(IEntityAdapter adapter, Int32 pickPosId, String charge, Int16 mandant)
		{
			return new PicklistenPosChargenItem(pickPosId, charge, mandant){Adapter = adapter};
		}

		public static PicklistenPosChargenItem Fetch(IEntityAdapter adapter, Int32 pickPosId, String charge, Int16 mandant)
		{
			// Defaults to a committed read by passing uncommittedSnapshot as false.
			return Fetch(adapter, pickPosId, charge, mandant, false);
		}

		public static PicklistenPosChargenItem Fetch(IEntityAdapter adapter, Int32 pickPosId, String charge, Int16 mandant, bool uncommittedSnapshot)
		{
			// Example: the key (5, "A1", 1) becomes the three clause parameters PickPosId = 5,
			// Charge = "A1" and Mandant = 1 before the QueryParameterList overload runs.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(PickPosIdFieldID, pickPosId);
			parameters.AddClauseParameter(ChargeFieldID, charge);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		public static PicklistenPosChargenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PicklistenPosChargenItem>(parameters);
		}
		
		public static Boolean Delete(IEntityAdapter adapter, Int32 pickPosId, String charge, Int16 mandant)
		{
			// Builds a key-only item without adapter or Timestamp, passes it to TryDelete and
			// returns only IsSucceeded.
			PicklistenPosChargenItem entity = new PicklistenPosChargenItem(pickPosId, charge, mandant);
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
