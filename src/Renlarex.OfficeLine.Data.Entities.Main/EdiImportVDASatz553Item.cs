/*
 * Maps one stored record of this import type onto typed properties that read and write
 * string-keyed fields of the EntityItem base. After the key fields and Eingangsfortschrittszahl
 * come three groups of five delivery fields, suffixed _1 to _3. Each nullable field in a group has
 * a read-only Value twin reading the same key through the non-nullable getter. Create, the Fetch
 * chain and Delete send all persistence through an IEntityAdapter. EdiImportVDASatz553Set filters
 * by the Mandant and StapelPosID keys declared here.
 */
using System;
using System.Data;
using Renlarex.OfficeLine.Data;

using System.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{		
	[Serializable]
 	public class EdiImportVDASatz553Item : EntityItem
 	{
		/// <summary>
		/// Field keys used by the accessors, by the Fetch clauses and by the set class. The
		/// batch-position key here is spelled StapelPosID, so code shared with the 551 and 552
		/// entities must use this class's constant rather than a literal.
		/// </summary>
		public const string IdFieldID="Id";
		public const string StapelPosIDFieldID="StapelPosID";
		public const string MandantFieldID="Mandant";
		public const string EingangsfortschrittszahlFieldID="Eingangsfortschrittszahl";
		public const string Eintreffdatum_1FieldID="Eintreffdatum_1";
		public const string Lieferscheinnummer_1FieldID="Lieferscheinnummer_1";
		public const string Lieferscheindatum_1FieldID="Lieferscheindatum_1";
		public const string Liefermenge_1FieldID="Liefermenge_1";
		public const string Lieferstatus_1FieldID="Lieferstatus_1";
		public const string Eintreffdatum_2FieldID="Eintreffdatum_2";
		public const string Lieferscheinnummer_2FieldID="Lieferscheinnummer_2";
		public const string Lieferscheindatum_2FieldID="Lieferscheindatum_2";
		public const string Liefermenge_2FieldID="Liefermenge_2";
		public const string Lieferstatus_2FieldID="Lieferstatus_2";
		public const string Eintreffdatum_3FieldID="Eintreffdatum_3";
		public const string Lieferscheinnummer_3FieldID="Lieferscheinnummer_3";
		public const string Lieferscheindatum_3FieldID="Lieferscheindatum_3";
		public const string Liefermenge_3FieldID="Liefermenge_3";
		public const string Lieferstatus_3FieldID="Lieferstatus_3";
		public const string TimestampFieldID="Timestamp";
		
		public EdiImportVDASatz553Item()
		{
		}

		/// <summary>
		/// Copies through the base Clone and does not assign Adapter itself.
		/// </summary>
		public EdiImportVDASatz553Item(EdiImportVDASatz553Item source)
		{
			this.Clone(source);
		}			
		
		public int Id
		{
			get
			{
				return this.GetInt32(IdFieldID);
			}
			set
			{
				this[IdFieldID] = value;
			}
		}
		
		/// <summary>
		/// Read and written under the StapelPosID key. EdiImportVDASatz553Set filters on the same
		/// constant.
		/// </summary>
		public int StapelPosID
		{
			get
			{
				return this.GetInt32(StapelPosIDFieldID);
			}
			set
			{
				this[StapelPosIDFieldID] = value;
			}
		}
		
		public short Mandant
		{
			get
			{
				return this.GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}
		
		/// <summary>
		/// Plain int read only through GetInt32, with no nullable form or Value twin.
		/// </summary>
		public int Eingangsfortschrittszahl
		{
			get
			{
				return this.GetInt32(EingangsfortschrittszahlFieldID);
			}
			set
			{
				this[EingangsfortschrittszahlFieldID] = value;
			}
		}
	    
		/// <summary>
		/// Starts the first of three parallel groups: Eintreffdatum, Lieferscheinnummer,
		/// Lieferscheindatum, Liefermenge and Lieferstatus. Each group uses its own suffixed keys,
		/// so a change to one group's accessors must be repeated in the other two.
		/// </summary>
		public DateTime? Eintreffdatum_1
		{
			get
			{
				return this.GetNullableDateTime(Eintreffdatum_1FieldID);
			}
			set
			{
				this[Eintreffdatum_1FieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public DateTime Eintreffdatum_1Value
		{
			get
			{
				return this.GetDateTime(Eintreffdatum_1FieldID);
			}			
		}		
		
		/// <summary>
		/// Assigning null stores null under the key. Lieferscheinnummer_1Value reads the same field
		/// as a plain int through GetInt32.
		/// </summary>
		public int? Lieferscheinnummer_1
		{
			get
			{
				return this.GetNullableInt32(Lieferscheinnummer_1FieldID);
			}
			set
			{
				this[Lieferscheinnummer_1FieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public int Lieferscheinnummer_1Value
		{
			get
			{
				return this.GetInt32(Lieferscheinnummer_1FieldID);
			}			
		}		
		
		public DateTime? Lieferscheindatum_1
		{
			get
			{
				return this.GetNullableDateTime(Lieferscheindatum_1FieldID);
			}
			set
			{
				this[Lieferscheindatum_1FieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public DateTime Lieferscheindatum_1Value
		{
			get
			{
				return this.GetDateTime(Lieferscheindatum_1FieldID);
			}			
		}		
		
		/// <summary>
		/// Nullable quantity through GetNullableInt32. Liefermenge_1Value reads the same key
		/// through GetInt32 and has no setter.
		/// </summary>
		public int? Liefermenge_1
		{
			get
			{
				return this.GetNullableInt32(Liefermenge_1FieldID);
			}
			set
			{
				this[Liefermenge_1FieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public int Liefermenge_1Value
		{
			get
			{
				return this.GetInt32(Liefermenge_1FieldID);
			}			
		}		
		
		/// <summary>
		/// Held as text through GetNullableString. Lieferstatus_1Value reads the same key through
		/// GetString.
		/// </summary>
		public string Lieferstatus_1
		{
			get
			{
				return this.GetNullableString(Lieferstatus_1FieldID);
			}
			set
			{
				this[Lieferstatus_1FieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public string Lieferstatus_1Value
		{
			get
			{
				return this.GetString(Lieferstatus_1FieldID);
			}			
		}		
		
		/// <summary>
		/// Second group, built the same way as the first but on the _2 keys.
		/// </summary>
		public DateTime? Eintreffdatum_2
		{
			get
			{
				return this.GetNullableDateTime(Eintreffdatum_2FieldID);
			}
			set
			{
				this[Eintreffdatum_2FieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public DateTime Eintreffdatum_2Value
		{
			get
			{
				return this.GetDateTime(Eintreffdatum_2FieldID);
			}			
		}		
		
		public int? Lieferscheinnummer_2
		{
			get
			{
				return this.GetNullableInt32(Lieferscheinnummer_2FieldID);
			}
			set
			{
				this[Lieferscheinnummer_2FieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public int Lieferscheinnummer_2Value
		{
			get
			{
				return this.GetInt32(Lieferscheinnummer_2FieldID);
			}			
		}		
		
		public DateTime? Lieferscheindatum_2
		{
			get
			{
				return this.GetNullableDateTime(Lieferscheindatum_2FieldID);
			}
			set
			{
				this[Lieferscheindatum_2FieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public DateTime Lieferscheindatum_2Value
		{
			get
			{
				return this.GetDateTime(Lieferscheindatum_2FieldID);
			}			
		}		
		
		public int? Liefermenge_2
		{
			get
			{
				return this.GetNullableInt32(Liefermenge_2FieldID);
			}
			set
			{
				this[Liefermenge_2FieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public int Liefermenge_2Value
		{
			get
			{
				return this.GetInt32(Liefermenge_2FieldID);
			}			
		}		
		
		public string Lieferstatus_2
		{
			get
			{
				return this.GetNullableString(Lieferstatus_2FieldID);
			}
			set
			{
				this[Lieferstatus_2FieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public string Lieferstatus_2Value
		{
			get
			{
				return this.GetString(Lieferstatus_2FieldID);
			}			
		}		
		
		/// <summary>
		/// Third group, built the same way on the _3 keys.
		/// </summary>
		public DateTime? Eintreffdatum_3
		{
			get
			{
				return this.GetNullableDateTime(Eintreffdatum_3FieldID);
			}
			set
			{
				this[Eintreffdatum_3FieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public DateTime Eintreffdatum_3Value
		{
			get
			{
				return this.GetDateTime(Eintreffdatum_3FieldID);
			}			
		}		
		
		public int? Lieferscheinnummer_3
		{
			get
			{
				return this.GetNullableInt32(Lieferscheinnummer_3FieldID);
			}
			set
			{
				this[Lieferscheinnummer_3FieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public int Lieferscheinnummer_3Value
		{
			get
			{
				return this.GetInt32(Lieferscheinnummer_3FieldID);
			}			
		}		
		
		public DateTime? Lieferscheindatum_3
		{
			get
			{
				return this.GetNullableDateTime(Lieferscheindatum_3FieldID);
			}
			set
			{
				this[Lieferscheindatum_3FieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public DateTime Lieferscheindatum_3Value
		{
			get
			{
				return this.GetDateTime(Lieferscheindatum_3FieldID);
			}			
		}		
		
		public int? Liefermenge_3
		{
			get
			{
				return this.GetNullableInt32(Liefermenge_3FieldID);
			}
			set
			{
				this[Liefermenge_3FieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public int Liefermenge_3Value
		{
			get
			{
				return this.GetInt32(Liefermenge_3FieldID);
			}			
		}		
		
		public string Lieferstatus_3
		{
			get
			{
				return this.GetNullableString(Lieferstatus_3FieldID);
			}
			set
			{
				this[Lieferstatus_3FieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public string Lieferstatus_3Value
		{
			get
			{
				return this.GetString(Lieferstatus_3FieldID);
			}			
		}		
		
		/// <summary>
		/// Raw bytes through GetBytes. Browsable(false) keeps the property out of property grids
		/// and designers.
		/// </summary>
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public byte[] Timestamp
		{
			get
			{
				return this.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}
		
		public override System.Type EntityType
		{
			get { return typeof (EdiImportVDASatz553Item);}
		}
				
		/// <summary>
		/// Returns an item bound to the given adapter. The parameterless constructor does not
		/// assign one.
		/// </summary>
		public static EdiImportVDASatz553Item Create(
			IEntityAdapter adapter)
		{
			return new EdiImportVDASatz553Item(){Adapter = adapter};
		}
							
		public static EdiImportVDASatz553Item Fetch(
			IEntityAdapter adapter,
			int id)
		{
			return Fetch(adapter, id, false);
		}

		/// <summary>
		/// Adds one clause parameter on Id plus the snapshot flag. For example, id 42 with false
		/// gives an Id clause of 42 and UncommittedSnapshot off. The two-argument overload always
		/// passes false.
		/// </summary>
		public static EdiImportVDASatz553Item Fetch(
			IEntityAdapter adapter,
			int id,
			bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(IdFieldID, id);
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Every Fetch path ends here. The parameter list goes to the adapter unchanged, so its
		/// clauses alone decide the item returned.
		/// </summary>
		public static EdiImportVDASatz553Item Fetch(
			IEntityAdapter adapter, 
			QueryParameterList parameters)
		{	
			return adapter.Fetch<EdiImportVDASatz553Item>(parameters);
		}
		
		/// <summary>
		/// Deletes by key without loading the record. A new item carrying only Id goes to
		/// TryDelete, and only IsSucceeded is returned.
		/// </summary>
		public static bool Delete(
			IEntityAdapter adapter, 
			int id)
		{
			EdiImportVDASatz553Item entity=new EdiImportVDASatz553Item();
			entity.Id=id;
			return adapter.TryDelete(entity).IsSucceeded;
		}

		/// <summary>
		/// Left empty, so nothing is updated here for the child entity passed in.
		/// </summary>
		protected override void UpdateConstrainedData(
			IEntityItem childEntity)
		{	
		}	
	}	
}
