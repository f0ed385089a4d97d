/*
 * Maps one stored record of this import type onto typed properties read and written through the
 * EntityItem base by string field keys. Most fields come in pairs: a nullable property with a
 * setter, and a read-only Value property reading the same field through the non-nullable getter.
 * FABHorizont and Fortschrittszahlendifferenz are plain ints with no such pair. Create, the Fetch
 * chain and Delete send all persistence through an IEntityAdapter, and EdiImportVDASatz552Set
 * builds its filters from the Mandant and StapelPosId keys declared here.
 */
using System;
using System.Data;
using Renlarex.OfficeLine.Data;

using System.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{		
	[Serializable]
 	public class EdiImportVDASatz552Item : EntityItem
 	{
		/// <summary>
		/// Field keys used by the accessors, by the Fetch clauses and by the set class. A changed
		/// value redirects every one of them to another stored field.
		/// </summary>
		public const string IdFieldID="Id";
		public const string StapelPosIdFieldID="StapelPosId";
		public const string MandantFieldID="Mandant";
		public const string Werk_KundeFieldID="Werk_Kunde";
		public const string Feinabrufnummer_neuFieldID="Feinabrufnummer_neu";
		public const string Feinabrufdatum_neuFieldID="Feinabrufdatum_neu";
		public const string Sachnummer_KundeFieldID="Sachnummer_Kunde";
		public const string Sachnummer_LieferantFieldID="Sachnummer_Lieferant";
		public const string AbladestelleFieldID="Abladestelle";
		public const string Lagerort_KundeFieldID="Lagerort_Kunde";
		public const string Kritischer_BestandFieldID="Kritischer_Bestand";
		public const string VerwendungsschluesselFieldID="Verwendungsschluessel";
		public const string FABHorizontFieldID="FABHorizont";
		public const string TerminschluesselFieldID="Terminschluessel";
		public const string AbschlussBestellnummerFieldID="AbschlussBestellnummer";
		public const string FortschrittszahlendifferenzFieldID="Fortschrittszahlendifferenz";
		public const string VerbrauchsstelleFieldID="Verbrauchsstelle";
		public const string TimestampFieldID="Timestamp";
		
		public EdiImportVDASatz552Item()
		{
		}

		/// <summary>
		/// Copies through the base Clone and does not assign Adapter itself.
		/// </summary>
		public EdiImportVDASatz552Item(EdiImportVDASatz552Item source)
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
		/// First of the string pairs. This property reads through GetNullableString, while
		/// Werk_KundeValue reads the same key through GetString and cannot be set.
		/// </summary>
		public string Werk_Kunde
		{
			get
			{
				return this.GetNullableString(Werk_KundeFieldID);
			}
			set
			{
				this[Werk_KundeFieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public string Werk_KundeValue
		{
			get
			{
				return this.GetString(Werk_KundeFieldID);
			}			
		}		
		
		/// <summary>
		/// Assigning null stores null under the key. Feinabrufnummer_neuValue reads the same field
		/// as a plain int through GetInt32.
		/// </summary>
		public int? Feinabrufnummer_neu
		{
			get
			{
				return this.GetNullableInt32(Feinabrufnummer_neuFieldID);
			}
			set
			{
				this[Feinabrufnummer_neuFieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public int Feinabrufnummer_neuValue
		{
			get
			{
				return this.GetInt32(Feinabrufnummer_neuFieldID);
			}			
		}		
		
		/// <summary>
		/// Nullable date through GetNullableDateTime. Feinabrufdatum_neuValue reads the same key
		/// through GetDateTime for callers that need a non-nullable DateTime.
		/// </summary>
		public DateTime? Feinabrufdatum_neu
		{
			get
			{
				return this.GetNullableDateTime(Feinabrufdatum_neuFieldID);
			}
			set
			{
				this[Feinabrufdatum_neuFieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public DateTime Feinabrufdatum_neuValue
		{
			get
			{
				return this.GetDateTime(Feinabrufdatum_neuFieldID);
			}			
		}		
		
		public string Sachnummer_Kunde
		{
			get
			{
				return this.GetNullableString(Sachnummer_KundeFieldID);
			}
			set
			{
				this[Sachnummer_KundeFieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public string Sachnummer_KundeValue
		{
			get
			{
				return this.GetString(Sachnummer_KundeFieldID);
			}			
		}		
		
		public string Sachnummer_Lieferant
		{
			get
			{
				return this.GetNullableString(Sachnummer_LieferantFieldID);
			}
			set
			{
				this[Sachnummer_LieferantFieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public string Sachnummer_LieferantValue
		{
			get
			{
				return this.GetString(Sachnummer_LieferantFieldID);
			}			
		}		
		
		public string Abladestelle
		{
			get
			{
				return this.GetNullableString(AbladestelleFieldID);
			}
			set
			{
				this[AbladestelleFieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public string AbladestelleValue
		{
			get
			{
				return this.GetString(AbladestelleFieldID);
			}			
		}		
		
		public string Lagerort_Kunde
		{
			get
			{
				return this.GetNullableString(Lagerort_KundeFieldID);
			}
			set
			{
				this[Lagerort_KundeFieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public string Lagerort_KundeValue
		{
			get
			{
				return this.GetString(Lagerort_KundeFieldID);
			}			
		}		
		
		/// <summary>
		/// Stored and read as a string, not a number, through the same nullable and Value pair as
		/// the other text fields.
		/// </summary>
		public string Kritischer_Bestand
		{
			get
			{
				return this.GetNullableString(Kritischer_BestandFieldID);
			}
			set
			{
				this[Kritischer_BestandFieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public string Kritischer_BestandValue
		{
			get
			{
				return this.GetString(Kritischer_BestandFieldID);
			}			
		}		
		
		public string Verwendungsschluessel
		{
			get
			{
				return this.GetNullableString(VerwendungsschluesselFieldID);
			}
			set
			{
				this[VerwendungsschluesselFieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public string VerwendungsschluesselValue
		{
			get
			{
				return this.GetString(VerwendungsschluesselFieldID);
			}			
		}		
		
		/// <summary>
		/// Plain int with a setter and no Value companion. It is read only through GetInt32, so
		/// there is no nullable form to test.
		/// </summary>
		public int FABHorizont
		{
			get
			{
				return this.GetInt32(FABHorizontFieldID);
			}
			set
			{
				this[FABHorizontFieldID] = value;
			}
		}
	    
		public string Terminschluessel
		{
			get
			{
				return this.GetNullableString(TerminschluesselFieldID);
			}
			set
			{
				this[TerminschluesselFieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public string TerminschluesselValue
		{
			get
			{
				return this.GetString(TerminschluesselFieldID);
			}			
		}		
		
		public string AbschlussBestellnummer
		{
			get
			{
				return this.GetNullableString(AbschlussBestellnummerFieldID);
			}
			set
			{
				this[AbschlussBestellnummerFieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public string AbschlussBestellnummerValue
		{
			get
			{
				return this.GetString(AbschlussBestellnummerFieldID);
			}			
		}		
		
		/// <summary>
		/// Also a plain int read only through GetInt32, with no nullable accessor.
		/// </summary>
		public int Fortschrittszahlendifferenz
		{
			get
			{
				return this.GetInt32(FortschrittszahlendifferenzFieldID);
			}
			set
			{
				this[FortschrittszahlendifferenzFieldID] = value;
			}
		}
	    
		public string Verbrauchsstelle
		{
			get
			{
				return this.GetNullableString(VerbrauchsstelleFieldID);
			}
			set
			{
				this[VerbrauchsstelleFieldID] = value;
			}
		}
				
		[HiddenForDataBinding]		
		[Browsable(false)]		
		public string VerbrauchsstelleValue
		{
			get
			{
				return this.GetString(VerbrauchsstelleFieldID);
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
			get { return typeof (EdiImportVDASatz552Item);}
		}
				
		/// <summary>
		/// Returns an item bound to the given adapter. The parameterless constructor does not
		/// assign one.
		/// </summary>
		public static EdiImportVDASatz552Item Create(
			IEntityAdapter adapter)
		{
			return new EdiImportVDASatz552Item(){Adapter = adapter};
		}
							
		public static EdiImportVDASatz552Item Fetch(
			IEntityAdapter adapter,
			int id)
		{
			return Fetch(adapter, id, false);
		}

		/// <summary>
		/// Adds one clause parameter on Id plus the snapshot flag. For example, id 7 with true
		/// gives an Id clause of 7 and UncommittedSnapshot on. The two-argument overload always
		/// passes false.
		/// </summary>
		public static EdiImportVDASatz552Item Fetch(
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
		/// Every Fetch path ends here. The parameter list goes to the adapter unchanged, so
		/// whatever clauses it holds decide the item returned.
		/// </summary>
		public static EdiImportVDASatz552Item Fetch(
			IEntityAdapter adapter, 
			QueryParameterList parameters)
		{	
			return adapter.Fetch<EdiImportVDASatz552Item>(parameters);
		}
		
		/// <summary>
		/// Deletes by key without loading the record. A new item carrying only Id goes to
		/// TryDelete, and only IsSucceeded is returned.
		/// </summary>
		public static bool Delete(
			IEntityAdapter adapter, 
			int id)
		{
			EdiImportVDASatz552Item entity=new EdiImportVDASatz552Item();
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
