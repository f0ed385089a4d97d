using System;
using System.ComponentModel;
using System.Data;


using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a data storage item for the PpsStlImportArbeitsplanPos table.
	/// </summary>
	[
	Serializable()
	]
	public class PpsStlImportArbeitsplanPosItem : EntityItem
	{
		/// <summary>
		/// Static field definition for the PlanId property.
		/// </summary>
		public const string PlanIdFieldID = "PlanId";

		/// <summary>
		/// Static field definition for the PlanPosId property.
		/// </summary>
		public const string PlanPosIdFieldID = "PlanPosId";

		/// <summary>
		/// Static field definition for the Mandant property.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Static field definition for the Position property.
		/// </summary>
		public const string PositionFieldID = "Position";

		/// <summary>
		/// Static field definition for the Arbeitsplatz property.
		/// </summary>
		public const string ArbeitsplatzFieldID = "Arbeitsplatz";

		/// <summary>
		/// Static field definition for the Arbeitsgang property.
		/// </summary>
		public const string ArbeitsgangFieldID = "Arbeitsgang";

		/// <summary>
		/// Static field definition for the Bezeichnung1 property.
		/// </summary>
		public const string Bezeichnung1FieldID = "Bezeichnung1";

		/// <summary>
		/// Static field definition for the Bezeichnung2 property.
		/// </summary>
		public const string Bezeichnung2FieldID = "Bezeichnung2";

		/// <summary>
		/// Static field definition for the Timestamp property.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance.
		/// </summary>
		public PpsStlImportArbeitsplanPosItem()
		{
		}
		
		/// <summary>
		/// Initializes a new instance.
		/// </summary>
		/// <param name="planId">PlanId</param>
		/// <param name="planPosId">PlanPosId</param>
		/// <param name="mandant">Mandant</param>
		public PpsStlImportArbeitsplanPosItem(System.Int32 planId, System.Int32 planPosId, System.Int16 mandant)
		{
			// set primary key(s)
			PlanId = planId;
			// The key has three parts: the plan, the position within the plan, and the company.
			PlanPosId = planPosId;
			Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance as a duplicate / clone of another instance.
		/// </summary>
		public PpsStlImportArbeitsplanPosItem(PpsStlImportArbeitsplanPosItem source) { this.Clone(source);
			// Cloning copies the full key. Resetting PlanPosId to 0 makes the copy a new position
			// under the same plan and company, instead of a second reference to the source row.
			PlanPosId = 0;
		}
		/// <summary>
		/// Gets or sets the PlanId data member.
		/// </summary>
		public System.Int32 PlanId
		{
			get { return this.GetInt32(PpsStlImportArbeitsplanPosItem.PlanIdFieldID); }
			set { this[PpsStlImportArbeitsplanPosItem.PlanIdFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the PlanPosId data member.
		/// </summary>
		public System.Int32 PlanPosId
		{
			get { return this.GetInt32(PpsStlImportArbeitsplanPosItem.PlanPosIdFieldID); }
			set { this[PpsStlImportArbeitsplanPosItem.PlanPosIdFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the Mandant data member.
		/// </summary>
		public System.Int16 Mandant
		{
			get { return this.GetInt16(PpsStlImportArbeitsplanPosItem.MandantFieldID); }
			set { this[PpsStlImportArbeitsplanPosItem.MandantFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the Position data member.
		/// </summary>
		public System.Nullable<System.Int32> Position
		{
			// This is null when the import supplied no position number. PositionValue gives a
			// non-null Int32 for binding.
			get { return this.GetNullableInt32(PpsStlImportArbeitsplanPosItem.PositionFieldID); }
			set { this[PpsStlImportArbeitsplanPosItem.PositionFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the Position data member.  For use in (complex) data binding scenarios only.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public System.Int32 PositionValue
		{
			get { return this.GetInt32(PpsStlImportArbeitsplanPosItem.PositionFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the Arbeitsplatz data member.
		/// </summary>
		public System.String Arbeitsplatz
		{
			get { return this.GetNullableString(PpsStlImportArbeitsplanPosItem.ArbeitsplatzFieldID); }
			set { this[PpsStlImportArbeitsplanPosItem.ArbeitsplatzFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the Arbeitsplatz data member.  For use in (complex) data binding scenarios only.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public System.String ArbeitsplatzValue
		{
			get { return this.GetString(PpsStlImportArbeitsplanPosItem.ArbeitsplatzFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the Arbeitsgang data member.
		/// </summary>
		public System.String Arbeitsgang
		{
			get { return this.GetNullableString(PpsStlImportArbeitsplanPosItem.ArbeitsgangFieldID); }
			set { this[PpsStlImportArbeitsplanPosItem.ArbeitsgangFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the Arbeitsgang data member.  For use in (complex) data binding scenarios only.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public System.String ArbeitsgangValue
		{
			get { return this.GetString(PpsStlImportArbeitsplanPosItem.ArbeitsgangFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the Bezeichnung1 data member.
		/// </summary>
		public System.String Bezeichnung1
		{
			get { return this.GetNullableString(PpsStlImportArbeitsplanPosItem.Bezeichnung1FieldID); }
			set { this[PpsStlImportArbeitsplanPosItem.Bezeichnung1FieldID] = value; }
		}
		
		/// <summary>
		/// Gets the Bezeichnung1 data member.  For use in (complex) data binding scenarios only.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public System.String Bezeichnung1Value
		{
			get { return this.GetString(PpsStlImportArbeitsplanPosItem.Bezeichnung1FieldID); }
		}
		
		/// <summary>
		/// Gets or sets the Bezeichnung2 data member.
		/// </summary>
		public System.String Bezeichnung2
		{
			get { return this.GetNullableString(PpsStlImportArbeitsplanPosItem.Bezeichnung2FieldID); }
			set { this[PpsStlImportArbeitsplanPosItem.Bezeichnung2FieldID] = value; }
		}
		
		/// <summary>
		/// Gets the Bezeichnung2 data member.  For use in (complex) data binding scenarios only.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public System.String Bezeichnung2Value
		{
			get { return this.GetString(PpsStlImportArbeitsplanPosItem.Bezeichnung2FieldID); }
		}
		
		/// <summary>
		/// Gets or sets the Timestamp data member.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public System.Byte[] Timestamp
		{
			get { return this.GetBytes(PpsStlImportArbeitsplanPosItem.TimestampFieldID); }
			set { this[PpsStlImportArbeitsplanPosItem.TimestampFieldID] = value; }
		}
		
		/// <inheritdoc />
		public override System.Type EntityType
		{
			get { return typeof(PpsStlImportArbeitsplanPosItem); }
		}

		/// <summary>
		/// Creates a new instance.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="planId">PlanId</param>
		/// <param name="planPosId">PlanPosId</param>
		/// <param name="mandant">Mandant</param>
		/// <returns>The created instance.</returns>
		public static PpsStlImportArbeitsplanPosItem Create(IEntityAdapter adapter, System.Int32 planId, System.Int32 planPosId, System.Int16 mandant)
		{
			// The caller supplies all three key parts, and nothing here checks that the plan
			// header exists.
			PpsStlImportArbeitsplanPosItem item = new PpsStlImportArbeitsplanPosItem(planId, planPosId, mandant);
			item.Adapter = adapter;
			return item;
		}

		/// <overloads>Fetches a new instance from the specified parameters.</overloads>
		/// <summary>
		/// Fetches a new instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="planId">PlanId</param>
		/// <param name="planPosId">PlanPosId</param>
		/// <param name="mandant">Mandant</param>
		/// <returns>The fetched instance.</returns>
		public static PpsStlImportArbeitsplanPosItem Fetch(IEntityAdapter adapter, System.Int32 planId, System.Int32 planPosId, System.Int16 mandant)
		{
			return Fetch(adapter, planId, planPosId, mandant, false);
		}

		/// <summary>
		/// Fetches a new instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="planId">PlanId</param>
		/// <param name="planPosId">PlanPosId</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="uncommittedSnapshot">Indicates whether to fetch uncommitted data (fastest) or not (safest).</param>
		/// <returns>The fetched instance.</returns>
		public static PpsStlImportArbeitsplanPosItem Fetch(IEntityAdapter adapter, System.Int32 planId, System.Int32 planPosId, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			
			// configure fetching
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// configure predicates
			parameters.AddClauseParameter(PpsStlImportArbeitsplanPosItem.PlanIdFieldID, planId);
			// All three key parts are required. Leaving out PlanPosId would match every position
			// of the plan.
			parameters.AddClauseParameter(PpsStlImportArbeitsplanPosItem.PlanPosIdFieldID, planPosId);
			parameters.AddClauseParameter(PpsStlImportArbeitsplanPosItem.MandantFieldID, mandant);
			
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a new instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="parameters">The query parameters.</param>
		/// <returns>The fetched instance.</returns>
		public static PpsStlImportArbeitsplanPosItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsStlImportArbeitsplanPosItem>(parameters);
		}

		/// <summary>
		/// Deletes an instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="planId">PlanId</param>
		/// <param name="planPosId">PlanPosId</param>
		/// <param name="mandant">Mandant</param>
		/// <returns>The result of the request (true means successful and false otherwise).</returns>
		public static bool Delete(IEntityAdapter adapter, System.Int32 planId, System.Int32 planPosId, System.Int16 mandant)
		{
			// create fresh instance for deletion (when data already were fetched)
			PpsStlImportArbeitsplanPosItem instance = new PpsStlImportArbeitsplanPosItem(planId, planPosId, mandant);

			// Deletion goes by key only. This returns false when nothing was deleted or the delete
			// failed.
			return adapter.TryDelete(instance).IsSucceeded;
		}

		/// <summary>
		/// Declares special application logic to update data on parent entity (if exists).
		/// </summary>
		/// <param name="childEntity">The child entity whose changes must be reflected
		/// to parent entity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

	}
}
