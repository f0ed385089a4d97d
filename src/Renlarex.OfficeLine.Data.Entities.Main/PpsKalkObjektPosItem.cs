using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// The PpsKalkObjektPosItem object wraps a database table or view providing named access to its columns.
	/// </summary>
	[Serializable]
	public class PpsKalkObjektPosItem : EntityItem
	{
		#region schema

		/// <summary>
		/// FieldID for ObjektId in table 'wKalkObjektPos'.
		/// </summary>
		public const string ObjektIdFieldID = "ObjektId";

		/// <summary>
		/// FieldID for ObjektPosId in table 'wKalkObjektPos'.
		/// </summary>
		public const string ObjektPosIdFieldID = "ObjektPosId";

		/// <summary>
		/// FieldID for KalkId in table 'wKalkObjektPos'.
		/// </summary>
		public const string KalkIdFieldID = "KalkId";

		/// <summary>
		/// FieldID for KalkIndex in table 'wKalkObjektPos'.
		/// </summary>
		public const string KalkIndexFieldID = "KalkIndex";

		/// <summary>
		/// FieldID for Mandant in table 'wKalkObjektPos'.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// FieldID for Variable in table 'wKalkObjektPos'.
		/// </summary>
		public const string VariableFieldID = "Variable";

		/// <summary>
		/// FieldID for Positionstyp in table 'wKalkObjektPos'.
		/// </summary>
		public const string PositionstypFieldID = "Positionstyp";

		/// <summary>
		/// FieldID for Formel in table 'wKalkObjektPos'.
		/// </summary>
		public const string FormelFieldID = "Formel";

		/// <summary>
		/// FieldID for Details in table 'wKalkObjektPos'.
		/// </summary>
		public const string DetailsFieldID = "Details";

		/// <summary>
		/// FieldID for Einmalpreis in table 'wKalkObjektPos'.
		/// </summary>
		public const string EinmalpreisFieldID = "Einmalpreis";

		/// <summary>
		/// FieldID for Platzhalter in table 'wKalkObjektPos'.
		/// </summary>
		public const string PlatzhalterFieldID = "Platzhalter";

		/// <summary>
		/// FieldID for Platzhalterwert in table 'wKalkObjektPos'.
		/// </summary>
		public const string PlatzhalterwertFieldID = "Platzhalterwert";

		/// <summary>
		/// FieldID for Wert in table 'wKalkObjektPos'.
		/// </summary>
		public const string WertFieldID = "Wert";

		/// <summary>
		/// FieldID for LgWert in table 'wKalkObjektPos'.
		/// </summary>
		public const string LgWertFieldID = "LgWert";

		/// <summary>
		/// FieldID for Manuell in table 'wKalkObjektPos'.
		/// </summary>
		public const string ManuellFieldID = "Manuell";

		/// <summary>
		/// FieldID for Timestamp in table 'wKalkObjektPos'.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region construction
		/// <summary>
		/// Initializes a new instance of the 'PpsKalkObjektPosItem' class.
		/// </summary>
		public PpsKalkObjektPosItem()
		{}
		
		/// <summary>
		/// Initializes a new instance of the 'PpsKalkObjektPosItem' class.
		/// </summary>
		public PpsKalkObjektPosItem(int objektId, int objektPosId, int kalkId, int kalkIndex, short mandant)	
		{
			// These five values are the position's key and also what its detail lines are filtered
			// on.
			this.ObjektId = objektId;
			this.ObjektPosId = objektPosId;
			this.KalkId = kalkId;
			this.KalkIndex = kalkIndex;
			this.Mandant = mandant;
		}
		
		/// <summary>
		/// Initializes a new instance of the 'PpsKalkObjektPosItem' class.
		/// </summary>
		/// <param name="source">
		/// The object to clone.
		/// </param>
		public PpsKalkObjektPosItem(PpsKalkObjektPosItem source)
		{
			// Copies the source's field values into this instance through the base class.
			this.Clone(source);
		}
		#endregion
	
		#region typed properties
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPos.ObjektId'.
		/// </summary>
		public int ObjektId
		{
			get { return this.GetInt32(ObjektIdFieldID); }
			set { this[ObjektIdFieldID] = value; }
		}

		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPos.ObjektPosId'.
		/// </summary>
		public int ObjektPosId
		{
			get { return this.GetInt32(ObjektPosIdFieldID); }
			set { this[ObjektPosIdFieldID] = value; }
		}

		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPos.KalkId'.
		/// </summary>
		public int KalkId
		{
			get { return this.GetInt32(KalkIdFieldID); }
			set { this[KalkIdFieldID] = value; }
		}

		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPos.KalkIndex'.
		/// </summary>
		public int KalkIndex
		{
			get { return this.GetInt32(KalkIndexFieldID); }
			set { this[KalkIndexFieldID] = value; }
		}

		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPos.Mandant'.
		/// </summary>
		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPos.Variable'.
		/// </summary>
		public string Variable
		{
			get { return this.GetNullableString(VariableFieldID); }
			set { this[VariableFieldID] = value; }
		}
	
		/// <summary>
		/// This property value is never NULL.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string VariableValue
		{
			get { return this.GetString(VariableFieldID); }
		}
	
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPos.Positionstyp'.
		/// </summary>
		public string Positionstyp
		{
			get { return this.GetNullableString(PositionstypFieldID); }
			set { this[PositionstypFieldID] = value; }
		}
	
		/// <summary>
		/// This property value is never NULL.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string PositionstypValue
		{
			get { return this.GetString(PositionstypFieldID); }
		}
	
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPos.Formel'.
		/// </summary>
		public string Formel
		{
			get { return this.GetNullableString(FormelFieldID); }
			set { this[FormelFieldID] = value; }
		}
	
		/// <summary>
		/// This property value is never NULL.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string FormelValue
		{
			get { return this.GetString(FormelFieldID); }
		}
	
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPos.Details'.
		/// </summary>
		public bool Details
		{
			// Details is stored as a short flag: non-zero reads as true, and the setter writes -1
			// or 0.
			get { return Convert.ToBoolean(this.GetInt16(DetailsFieldID)); }
			set
			{ 
					if (value) { this[DetailsFieldID] = (short)-1; }
					else { this[DetailsFieldID] = (short)0; }
			}
		}

		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPos.Einmalpreis'.
		/// </summary>
		public bool Einmalpreis
		{
			get { return Convert.ToBoolean(this.GetInt16(EinmalpreisFieldID)); }
			set
			{ 
					if (value) { this[EinmalpreisFieldID] = (short)-1; }
					else { this[EinmalpreisFieldID] = (short)0; }
			}
		}

		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPos.Platzhalter'.
		/// </summary>
		public string Platzhalter
		{
			get { return this.GetNullableString(PlatzhalterFieldID); }
			set { this[PlatzhalterFieldID] = value; }
		}
	
		/// <summary>
		/// This property value is never NULL.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string PlatzhalterValue
		{
			get { return this.GetString(PlatzhalterFieldID); }
		}
	
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPos.Platzhalterwert'.
		/// </summary>
		public decimal? Platzhalterwert
		{
			get { return this.GetNullableDecimal(PlatzhalterwertFieldID); }
			set { this[PlatzhalterwertFieldID] = value; }
		}
	
		/// <summary>
		/// This property value is never NULL.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal PlatzhalterwertValue
		{
			get { return this.GetDecimal(PlatzhalterwertFieldID); }
		}
	
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPos.Wert'.
		/// </summary>
		public decimal? Wert
		{
			get { return this.GetNullableDecimal(WertFieldID); }
			set { this[WertFieldID] = value; }
		}
	
		/// <summary>
		/// This property value is never NULL.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal WertValue
		{
			get { return this.GetDecimal(WertFieldID); }
		}
	
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPos.LgWert'.
		/// </summary>
		public decimal? LgWert
		{
			// Wert and LgWert are separate columns; neither is derived from the other here.
			get { return this.GetNullableDecimal(LgWertFieldID); }
			set { this[LgWertFieldID] = value; }
		}
	
		/// <summary>
		/// This property value is never NULL.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal LgWertValue
		{
			get { return this.GetDecimal(LgWertFieldID); }
		}
	
		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPos.Manuell'.
		/// </summary>
		public bool Manuell
		{
			// Stored like the other flags: any non-zero short is true, and true is written as -1.
			get { return Convert.ToBoolean(this.GetInt16(ManuellFieldID)); }
			set
			{ 
					if (value) { this[ManuellFieldID] = (short)-1; }
					else { this[ManuellFieldID] = (short)0; }
			}
		}

		/// <summary>
		/// Provides typed access to the field 'PpsKalkObjektPos.Timestamp'.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		#endregion

		/// <summary>
		/// Provides access to the underlying Entity class's type.
		/// </summary>
		public override Type EntityType
		{ 
			get	{
				// Names this item type so the adapter and set can map the class to its table.
				return typeof(PpsKalkObjektPosItem); 
			} 
		}

		/// <summary>
		/// Gets a set of the related 'PpsKalkObjektPosDetails' items for the container's entity.
		/// </summary>
		[TypeContained(typeof(PpsKalkObjektPosDetailsItem))]
		public PpsKalkObjektPosDetailsSet RelatedPpsKalkObjektPosDetails
		{
			get
			{
				// The detail set is cached in the container under this name, so it is loaded once
				// per item and later reads return the same instance.
				PpsKalkObjektPosDetailsSet result = (PpsKalkObjektPosDetailsSet)this.Container.GetChild("RelatedPpsKalkObjektPosDetails");
				
				// Only loads from the database when no cached set exists; changes made in the
				// database afterwards are not seen through this property.
				if (result == null)
				{
					result = this.GetRelatedPpsKalkObjektPosDetails();
					// Setting the parent links the child set to this position, so details added to
					// it get their key fields from UpdateConstrainedData.
					result.Parent = this;
					this.Container.AddChild("RelatedPpsKalkObjektPosDetails", result);
				}
				
				return result;
			}
		}

		/// <summary>
		/// Creates a new interface object with the given key bound to the given adapter.
		/// </summary>
		public static PpsKalkObjektPosItem Create(IEntityAdapter adapter, 
			int objektId, int objektPosId, int kalkId, int kalkIndex, short mandant)
		{
			// Only the key and adapter are set; the row is not stored until the adapter saves it.
			return new PpsKalkObjektPosItem(
				objektId, objektPosId, kalkId, kalkIndex, mandant)
			{ Adapter = adapter };
		}
		
		/// <summary>
		/// Fetches the interface object with the given key from the database.
		/// </summary>
		public static PpsKalkObjektPosItem Fetch(IEntityAdapter adapter, 
			int objektId, int objektPosId, int kalkId, int kalkIndex, short mandant)
		{
			// Defaults to reading committed data only.
			return Fetch(adapter, objektId, objektPosId, kalkId, kalkIndex, mandant, false);
		}

		/// <summary>
		/// Fetches the interface object with the given key from the database.
		/// </summary>
		public static PpsKalkObjektPosItem Fetch(IEntityAdapter adapter, 
			int objektId, int objektPosId, int kalkId, int kalkIndex, short mandant, 
			bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
		
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All five key fields are added as equality clauses, so this fetch targets exactly one
			// position.
			parameters.AddClauseParameter(ObjektIdFieldID, objektId);
			parameters.AddClauseParameter(ObjektPosIdFieldID, objektPosId);
			parameters.AddClauseParameter(KalkIdFieldID, kalkId);
			parameters.AddClauseParameter(KalkIndexFieldID, kalkIndex);
			parameters.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetches an interface object from the database. A generic parameter list is used that allows to specify any number of optional search criterias.
		/// </summary>
		public static PpsKalkObjektPosItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsKalkObjektPosItem>(parameters);
		}

		/// <summary>
		/// Deletes the interface object's database entry.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int objektId, int objektPosId, int kalkId, int kalkIndex, short mandant)
		{
			// Builds a key-only item to identify the row to delete.
			PpsKalkObjektPosItem item = new PpsKalkObjektPosItem(
				objektId, objektPosId, kalkId, kalkIndex, mandant);
				
			// Returns false instead of throwing when the delete does not succeed.
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Returns objects of type 'PpsKalkObjektPosDetailsItem' that have been related to this 'PpsKalkObjektPosItem' object using the constraints defined in the database schema.
		/// </summary>
		public PpsKalkObjektPosDetailsSet GetRelatedPpsKalkObjektPosDetails()
		{
			// A new, unsaved position has no stored detail lines, so an empty set is returned
			// without a database query.
			if (this.State == EntityDataState.New)
			{
				return new PpsKalkObjektPosDetailsSet();
			}
			// Filters on the position's five key fields, leaving ObjektPosDetailId open so every
			// detail line of the position is returned.
			return PpsKalkObjektPosDetailsSet.Fetch(this.Adapter, this.ObjektId, this.ObjektPosId, this.KalkId, this.KalkIndex, this.Mandant, false);
		}
	
		/// <summary>
		/// The method writes data that has been loaded by the given 'childEntity'.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// Copies the position's key into the detail line so that a child created or added
			// under this position always carries the parent's key.
			if (childEntity is PpsKalkObjektPosDetailsItem)
			{
				((PpsKalkObjektPosDetailsItem)childEntity).ObjektId = this.ObjektId;
				((PpsKalkObjektPosDetailsItem)childEntity).ObjektPosId = this.ObjektPosId;
				((PpsKalkObjektPosDetailsItem)childEntity).KalkId = this.KalkId;
				((PpsKalkObjektPosDetailsItem)childEntity).KalkIndex = this.KalkIndex;
				((PpsKalkObjektPosDetailsItem)childEntity).Mandant = this.Mandant;
				// Other child types are left unchanged.
				return;
			}
		}
	}
}
