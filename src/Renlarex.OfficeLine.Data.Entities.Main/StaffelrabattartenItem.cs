using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>Auto generated entity item implementation of the Entity 'Staffelrabattarten'.</summary>
	/// <remarks>Dont't change the content of the file, regeneration overwrites all changes</remarks>
	[Serializable()]
	public class StaffelrabattartenItem : EntityItem
	{
		#region Class Constants

		/// <summary>
		/// These constants are the storage and query keys. RabattID and Mandant are also copied
		/// into child rows.
		/// </summary>
		public const string RabattIDFieldID = "RabattID";
		public const string MandantFieldID = "Mandant";
		public const string RabattartFieldID = "Rabattart";
		public const string ObligatorischFieldID = "Obligatorisch";
		public const string GrundlageFieldID = "Grundlage";
		public const string VerwendenFieldID = "Verwenden";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors

		/// <summary>Auto generated default constructor.</summary>
		public StaffelrabattartenItem(): 
				base()
		{}

		/// <summary>Auto generated contructor using database generated attributes.</summary>
		public StaffelrabattartenItem(int rabattID, short mandant):
				this()
		{
			// RabattID and Mandant are the only key fields. Everything else is set through
			// properties.
			RabattID = rabattID;
			Mandant = mandant;
		
		}

		/// <summary>Auto generated copy contructor.</summary>
		public StaffelrabattartenItem(StaffelrabattartenItem source)
		{
			Clone(source);
			// After Clone, the key is reset so the copy does not keep the source's RabattID.
			// Saving it later will not address the source row through that key.
			RabattID = 0;
		}

		#endregion

		#region Public Properties

		/// <summary>Accessor for field RabattID</summary>
		public int RabattID
		{
    		get { return GetInt32(RabattIDFieldID); }
			set { this[RabattIDFieldID] = value; }
		}

		/// <summary>Accessor for field Mandant</summary>
		public short Mandant
		{
    		get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>Accessor for nullable field Rabattart</summary>
		public string Rabattart
		{
    		// Rabattart may be null. RabattartValue reads the same field through GetString and has
    		// no setter.
    		get { return GetNullableString(RabattartFieldID); }
			set { this[RabattartFieldID] = value; }
		}

		/// <summary>Accessor for non-nullable field Rabattart</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string RabattartValue
		{
    		get { return GetString(RabattartFieldID); }
		}

		/// <summary>Accessor for nullable field Obligatorisch</summary>
		public Nullable<short> Obligatorisch
		{
    		// Obligatorisch and Grundlage are nullable shorts. Their ...Value twins read through
    		// GetInt16 and cannot be written.
    		get { return GetNullableInt16(ObligatorischFieldID); }
			set { this[ObligatorischFieldID] = value; }
		}

		/// <summary>Accessor for non-nullable field Obligatorisch</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short ObligatorischValue
		{
    		get { return GetInt16(ObligatorischFieldID); }
		}

		/// <summary>Accessor for nullable field Grundlage</summary>
		public Nullable<short> Grundlage
		{
    		get { return GetNullableInt16(GrundlageFieldID); }
			set { this[GrundlageFieldID] = value; }
		}

		/// <summary>Accessor for non-nullable field Grundlage</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short GrundlageValue
		{
    		get { return GetInt16(GrundlageFieldID); }
		}

		/// <summary>Accessor for bit field Verwenden</summary>
		public bool Verwenden
		{
    		// Any non-zero stored value reads as true. For example, a stored 1 and a stored -1
    		// both give true, and 0 gives false.
    		get { return Convert.ToBoolean(GetInt16(VerwendenFieldID)); }
			// Writing true always stores -1, not 1. Writing false stores 0.
			set { this[VerwendenFieldID] = value ? (short)-1 : (short)0; }
		}

		/// <summary>Accessor for not visible field Timestamp</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
    		get { return GetBytes(TimestampFieldID); }
    		set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region Public Overrides Properties

		/// <summary>Concrete type definition property. Return type is EntityItem.EntityType</summary>
		public override Type EntityType
		{
			get { return typeof(StaffelrabattartenItem); }
		}

		#endregion

		#region Related Sets and Items

		/// <summary>Accessor for related entity StaffelrabattDetails with relation RelationStaffelrabattartenStaffelrabattDetails</summary>
		[TypeContained(typeof(StaffelrabattDetailsItem))]
		public StaffelrabattDetailsSet RelatedStaffelrabattDetails
		{
			// The child set is loaded on first access and then cached in the Container under a
			// fixed name.
			get
			{   
				// get containing entity object
				StaffelrabattDetailsSet container = (StaffelrabattDetailsSet)this.Container.GetChild("RelatedStaffelrabattDetails");
				// A null result means the set has not been loaded yet. Only then is a fetch
				// issued. Later reads return the cached set without reloading.
				if(container == null)
				{            
					// load related items
					container = GetRelatedStaffelrabattDetails();
					// Setting Parent links the child set back to this item. This is likely how
					// child updates reach UpdateConstrainedData.
					container.Parent = this;
					// The cache key string must match the one used in GetChild above. Otherwise
					// every access would reload the set.
					this.Container.AddChild("RelatedStaffelrabattDetails", container); 
				}
				return container;
			}
		}

		/// <summary>Accessor for related entity StaffelrabattartenGruppen with relation RelationStaffelrabattartenStaffelrabattartenGruppen</summary>
		[TypeContained(typeof(StaffelrabattartenGruppenItem))]
		public StaffelrabattartenGruppenSet RelatedStaffelrabattartenGruppen
		{
			// The group assignments are loaded on first access and cached under a fixed name in
			// the Container.
			get
			{   
				// get containing entity object
				StaffelrabattartenGruppenSet container = (StaffelrabattartenGruppenSet)this.Container.GetChild("RelatedStaffelrabattartenGruppen");
				// The fetch happens only when no cached set exists, so later changes in the
				// database are not seen through this accessor.
				if(container == null)
				{            
					// load related items
					container = GetRelatedStaffelrabattartenGruppen();
					// Parent ties the child set to this item, as for the details set.
					container.Parent = this;
					// The cache key must match the GetChild name above. If it does not, every
					// access reloads the set.
					this.Container.AddChild("RelatedStaffelrabattartenGruppen", container); 
				}
				return container;
			}
		}
		#endregion

		#region Creation/Fetch methods

		/// <summary>Auto generated Create method</summary>
		public static StaffelrabattartenItem Create(IEntityAdapter adapter, int rabattID, short mandant)
		{
			// Create attaches the adapter, which the related-set fetches below depend on.
			return new StaffelrabattartenItem(rabattID, mandant) { Adapter = adapter};
		}

		/// <summary>Auto generated fetch item method</summary>
		public static StaffelrabattartenItem Fetch(IEntityAdapter adapter, int rabattID, short mandant)
		{
			// The default overload reads committed data only.
			return Fetch(adapter, rabattID, mandant, false);
		}

		/// <summary>Auto generated fetch item snapshot method</summary>
		public static StaffelrabattartenItem Fetch(IEntityAdapter adapter, int rabattID, short mandant, bool uncommittedSnapshot)
		{
			// RabattID and Mandant together identify one discount type.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(RabattIDFieldID, rabattID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>Auto generated fetch entity method using parameter list.</summary>
		public static StaffelrabattartenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<StaffelrabattartenItem>(parameters); 
		}

		/// <summary>Auto generated delete entity method.</summary>
		public static bool Delete(IEntityAdapter adapter, int rabattID, short mandant)
		{
			// Delete uses a key-only item. The result is false on failure rather than an
			// exception.
			StaffelrabattartenItem entity = new StaffelrabattartenItem(rabattID, mandant);
			return adapter.TryDelete(entity).IsSucceeded;
		}

		/// <summary>Auto generated fetchrelate method for the related entity StaffelrabattDetailsItem using relation RelationStaffelrabattartenStaffelrabattDetails</summary>
		public StaffelrabattDetailsSet GetRelatedStaffelrabattDetails() 
		{
			// check state
			if(this.State == EntityDataState.New) 
			{
				// no related entities available if item is in create state
				return new StaffelrabattDetailsSet();
			}

			// The details are selected by this item's RabattID and Mandant, with committed data
			// only.
			return StaffelrabattDetailsSet.Fetch(Adapter, RabattID, Mandant, false);
		}

		/// <summary>Auto generated fetchrelate method for the related entity StaffelrabattartenGruppenItem using relation RelationStaffelrabattartenStaffelrabattartenGruppen</summary>
		public StaffelrabattartenGruppenSet GetRelatedStaffelrabattartenGruppen() 
		{
			// check state
			if(this.State == EntityDataState.New) 
			{
				// no related entities available if item is in create state
				return new StaffelrabattartenGruppenSet();
			}

			// Uses the Set overload filtered by RabattID and Mandant, which returns all group rows
			// of this discount type.
			return StaffelrabattartenGruppenSet.Fetch(Adapter, RabattID, Mandant, false);
		}
		#endregion

		#region Internal Auto-Update methods

		/// <summary>Auto generated update method for all constrained attributes on related entities after child entity update.</summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{

			// update child RelatedStaffelrabattDetails (RelationStaffelrabattartenStaffelrabattDetails)
			if(childEntity is StaffelrabattDetailsItem) {
				((StaffelrabattDetailsItem)childEntity).RabattID = RabattID;
				((StaffelrabattDetailsItem)childEntity).Mandant = Mandant;
				// The child's RabattID and Mandant are overwritten with the parent's, so the child
				// keeps pointing at this discount type.
				return;
			}

			// update child RelatedStaffelrabattartenGruppen (RelationStaffelrabattartenStaffelrabattartenGruppen)
			if(childEntity is StaffelrabattartenGruppenItem) {
				((StaffelrabattartenGruppenItem)childEntity).RabattID = RabattID;
				((StaffelrabattartenGruppenItem)childEntity).Mandant = Mandant;
				// Each branch returns after copying the keys. Child types other than these two are
				// left unchanged.
				return;
			}
		}

		#endregion

	}
}
