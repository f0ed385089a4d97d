/*
 * Maps one stored record of this import type onto typed properties. Each property reads a named
 * field through a getter of the EntityItem base and writes it through the base's string-keyed
 * indexer. The static Create, Fetch and Delete members send all persistence through an
 * IEntityAdapter. The Fetch overloads narrow step by step from an id to a QueryParameterList.
 * EdiImportVDASatz551Set filters on the Mandant and StapelPosId keys declared here, so these
 * constant values must match the stored field names.
 */
using System;
using System.Data;
using Renlarex.OfficeLine.Data;

using System.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{		
	[Serializable]
 	public class EdiImportVDASatz551Item : EntityItem
 	{
		/// <summary>
		/// Field keys shared by the accessors below, by the clauses built in Fetch, and by the set
		/// class. Changing a value changes which stored field all of them touch.
		/// </summary>
		public const string IdFieldID="Id";
		public const string StapelPosIdFieldID="StapelPosId";
		public const string MandantFieldID="Mandant";
		public const string KundennummerFieldID="Kundennummer";
		public const string LieferantennummerFieldID="Lieferantennummer";
		public const string Uebertragungsnummer_altFieldID="Uebertragungsnummer_alt";
		public const string Uebertragungsnummer_neuFieldID="Uebertragungsnummer_neu";
		public const string UebertragungsdatumFieldID="Uebertragungsdatum";
		public const string Datum_Nullstellung_EingangsfortschrittszahlFieldID="Datum_Nullstellung_Eingangsfortschrittszahl";
		public const string TimestampFieldID="Timestamp";
		
		public EdiImportVDASatz551Item()
		{
		}

		/// <summary>
		/// Copies through the base Clone. Unlike Create, it does not assign Adapter itself.
		/// </summary>
		public EdiImportVDASatz551Item(EdiImportVDASatz551Item source)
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
		
		public int StapelPosId
		{
			get
			{
				return this.GetInt32(StapelPosIdFieldID);
			}
			set
			{
				this[StapelPosIdFieldID] = value;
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
		/// Nullable form read through GetNullableString. KundennummerValue reads the same field
		/// through GetString and has no setter, so callers choose the accessor for a missing value.
		/// </summary>
		public string Kundennummer
		{
			get
			{
				return this.GetNullableString(KundennummerFieldID);
			}
			set
			{
				this[KundennummerFieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public string KundennummerValue
		{
			get
			{
				return this.GetString(KundennummerFieldID);
			}			
		}		
		
		public string Lieferantennummer
		{
			get
			{
				return this.GetNullableString(LieferantennummerFieldID);
			}
			set
			{
				this[LieferantennummerFieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public string LieferantennummerValue
		{
			get
			{
				return this.GetString(LieferantennummerFieldID);
			}			
		}		
		
		/// <summary>
		/// Assigning null stores null under the key. Uebertragungsnummer_altValue reads the same
		/// field as a plain int through GetInt32.
		/// </summary>
		public int? Uebertragungsnummer_alt
		{
			get
			{
				return this.GetNullableInt32(Uebertragungsnummer_altFieldID);
			}
			set
			{
				this[Uebertragungsnummer_altFieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public int Uebertragungsnummer_altValue
		{
			get
			{
				return this.GetInt32(Uebertragungsnummer_altFieldID);
			}			
		}		
		
		public int? Uebertragungsnummer_neu
		{
			get
			{
				return this.GetNullableInt32(Uebertragungsnummer_neuFieldID);
			}
			set
			{
				this[Uebertragungsnummer_neuFieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public int Uebertragungsnummer_neuValue
		{
			get
			{
				return this.GetInt32(Uebertragungsnummer_neuFieldID);
			}			
		}		
		
		public DateTime? Uebertragungsdatum
		{
			get
			{
				return this.GetNullableDateTime(UebertragungsdatumFieldID);
			}
			set
			{
				this[UebertragungsdatumFieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public DateTime UebertragungsdatumValue
		{
			get
			{
				return this.GetDateTime(UebertragungsdatumFieldID);
			}			
		}		
		
		public DateTime? Datum_Nullstellung_Eingangsfortschrittszahl
		{
			get
			{
				return this.GetNullableDateTime(Datum_Nullstellung_EingangsfortschrittszahlFieldID);
			}
			set
			{
				this[Datum_Nullstellung_EingangsfortschrittszahlFieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public DateTime Datum_Nullstellung_EingangsfortschrittszahlValue
		{
			get
			{
				return this.GetDateTime(Datum_Nullstellung_EingangsfortschrittszahlFieldID);
			}			
		}		
		
		/// <summary>
		/// Raw bytes read through GetBytes. Browsable(false) keeps the property out of property
		/// grids and designers.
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
			get { return typeof (EdiImportVDASatz551Item);}
		}
				
		/// <summary>
		/// Returns an item already bound to the given adapter. The parameterless constructor does
		/// not assign one.
		/// </summary>
		public static EdiImportVDASatz551Item Create(
			IEntityAdapter adapter)
		{
			return new EdiImportVDASatz551Item(){Adapter = adapter};
		}
							
		public static EdiImportVDASatz551Item Fetch(
			IEntityAdapter adapter,
			int id)
		{
			return Fetch(adapter, id, false);
		}

		/// <summary>
		/// Adds one clause parameter on Id plus the snapshot flag. For example, id 42 with false
		/// gives a list holding an Id clause of 42 and UncommittedSnapshot off. The two-argument
		/// overload always passes false.
		/// </summary>
		public static EdiImportVDASatz551Item Fetch(
			IEntityAdapter adapter,
			int id,
			bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(IdFieldID, id);
			return Fetch(adapter, parameters);
		}
		
		public static EdiImportVDASatz551Item Fetch(
			IEntityAdapter adapter, 
			QueryParameterList parameters)
		{	
			return adapter.Fetch<EdiImportVDASatz551Item>(parameters);
		}
		
		/// <summary>
		/// Deletes by key without loading the record. A fresh item carrying only Id goes to
		/// TryDelete, and only the IsSucceeded flag of the result is returned.
		/// </summary>
		public static bool Delete(
			IEntityAdapter adapter, 
			int id)
		{
			EdiImportVDASatz551Item entity=new EdiImportVDASatz551Item();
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
