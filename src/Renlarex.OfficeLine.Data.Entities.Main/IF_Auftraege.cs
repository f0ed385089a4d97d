/*
 * Maps the IF_Auftraege table to an entity item and a typed set of such items. Each property reads
 * and writes a named field of the underlying EntityItem through the string constants at the top.
 * Every property read with a GetNullable getter has a hidden Value twin that reads the same field
 * through the non-nullable getter. Mandant and BelID together form the key used by the static
 * Create, Fetch and Delete helpers, which send all database work through the caller's
 * IEntityAdapter. The set loads all rows of a mandant and finds items by the same pair.
 */
using System;
using System.Data;

using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	// ************************* entity item ************************* //

		/// <summary>
		/// Behandelt die Datenbanktabelle IF_Auftraege
		/// </summary>
		[Serializable()]
		public class IFAuftraegeItem : EntityItem
		{
			/// <summary>
			/// These names serve both the property accessors and the clause parameters in Fetch.
			/// IFAuftraegeSet repeats "Mandant" and "BelID" as literals, so renaming a constant
			/// means updating those literals too.
			/// </summary>
			public const string BelIDFieldID = "BelID";
			public const string MandantFieldID = "Mandant";
			public const string MengeBasisFieldID = "MengeBasis";
			public const string MengeBasisEinheitFieldID = "MengeBasisEinheit";
			public const string MengeBasisNKSFieldID = "MengeBasisNKS";
			public const string BestellwocheFieldID = "Bestellwoche";
			public const string BestellterminFieldID = "Bestelltermin";
			public const string WiederbeschaffungszeitFieldID = "Wiederbeschaffungszeit";
			public const string LieferwocheFieldID = "Lieferwoche";
			public const string LieferterminFieldID = "Liefertermin";
			public const string ArtikelnummerFieldID = "Artikelnummer";
			public const string AuspraegungIDFieldID = "AuspraegungID";
			public const string ArtikelgruppeFieldID = "Artikelgruppe";
			public const string KommissionsnummerFieldID = "Kommissionsnummer";
			public const string Bezeichnung1FieldID = "Bezeichnung1";
			public const string Bezeichnung2FieldID = "Bezeichnung2";
			public const string DispoStatusFieldID = "DispoStatus";
			public const string HauptartikelgruppeFieldID = "Hauptartikelgruppe";
			public const string VaterartikelgruppeFieldID = "Vaterartikelgruppe";
			public const string TimestampFieldID = "Timestamp";
			#region Constructors
			/// <summary>
			/// Basic constructor. Creates an item of type IFAuftraegeItem
			/// </summary>
			public IFAuftraegeItem() {}

			/// <summary>
			/// Standard constructor.
			/// </summary>
			public IFAuftraegeItem(Int16 mandant, Int32 belID)
			{		
				// Only the two key fields are set; every other field is left for later assignment
				// or loading.
				this.Mandant = mandant;
				this.BelID = belID;
			}

			/// <summary>
			/// Copy constructor.
			/// </summary>
			public IFAuftraegeItem(IFAuftraegeItem source)
			{
				// Clone has to run before BelID is reset below, because in the other order the
				// cloned source value would overwrite the zero and the copy would keep the
				// source's key.
				base.Clone(source);
				
				// Primary Key
				this.BelID = 0;
			}
			
			#endregion

			#region Properties
			/// <summary>
			/// Laufende Nr über alle Anfragen
			/// </summary>
			public Int32 BelID
			{
				// BelID and Mandant are read with plain getters and have no nullable form or Value
				// twin, unlike the optional columns below.
				get { return this.GetInt32(BelIDFieldID); }
				set { this[BelIDFieldID] = value; }
			}
			
			/// <summary>
			/// CRM-Mandant
			/// </summary>
			public Int16 Mandant
			{
				get { return this.GetInt16(MandantFieldID); }
				set { this[MandantFieldID] = value; }
			}
			
			/// <summary>
			/// Menge in Basiseinheit
			/// </summary>
			public decimal? 	MengeBasis
			{
				// Typed as decimal? so that a row without a quantity can be represented;
				// MengeBasisValue reads the same field as a plain decimal.
				get { return this.GetNullableDecimal(MengeBasisFieldID); }
	            set { this[MengeBasisFieldID] = value; }
			}
			
			/// <summary>
			/// Browsable(false) keeps this twin out of property grids; it gives code a non-nullable
			/// read of the field behind MengeBasis.
			/// </summary>
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public decimal MengeBasisValue
			{
				get { return this.GetDecimal(MengeBasisFieldID); }
			}
			
			/// <summary>
			/// Basiseinheit des Artikels
			/// </summary>
			public string 	MengeBasisEinheit
			{
				get { return this.GetNullableString(MengeBasisEinheitFieldID); }
	            set { this[MengeBasisEinheitFieldID] = value; }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public string MengeBasisEinheitValue
			{
				get { return this.GetString(MengeBasisEinheitFieldID); }
			}
			
			/// <summary>
			/// NKS der Menge in der Basiseinheit
			/// </summary>
			public Int16? 	MengeBasisNKS
			{
				get { return this.GetNullableInt16(MengeBasisNKSFieldID); }
	            set { this[MengeBasisNKSFieldID] = value; }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public Int16 MengeBasisNKSValue
			{
				get { return this.GetInt16(MengeBasisNKSFieldID); }
			}
			
			/// <summary>
			/// Bestellwoche YYYYWW wird aus dem Wareneingangstermin abgeleitet
			/// </summary>
			public Int32? 	Bestellwoche
			{
				// The value is stored as a plain Int32 and the setter does no format check, so
				// values outside the YYYYWW form are accepted as written.
				get { return this.GetNullableInt32(BestellwocheFieldID); }
	            set { this[BestellwocheFieldID] = value; }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public Int32 BestellwocheValue
			{
				get { return this.GetInt32(BestellwocheFieldID); }
			}
			
			/// <summary>
			/// Bestelltermin ergibt sich aus Lieferdatum und Wiederbeschaffungszeit
			/// </summary>
			public DateTime? 	Bestelltermin
			{
				// Nothing in this class computes this value from Liefertermin and
				// Wiederbeschaffungszeit, so code that changes either of them must update
				// Bestelltermin itself.
				get { return this.GetNullableDateTime(BestellterminFieldID); }
	            set { this[BestellterminFieldID] = value; }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public DateTime BestellterminValue
			{
				get { return this.GetDateTime(BestellterminFieldID); }
			}
			
			/// <summary>
			/// Vom Lieferanten empfohlene Zeitspanne zwischen Bestellung und Wareneingang in Tagen
			/// </summary>
			public Int16? 	Wiederbeschaffungszeit
			{
				// Int16 caps the number of days at 32767.
				get { return this.GetNullableInt16(WiederbeschaffungszeitFieldID); }
	            set { this[WiederbeschaffungszeitFieldID] = value; }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public Int16 WiederbeschaffungszeitValue
			{
				get { return this.GetInt16(WiederbeschaffungszeitFieldID); }
			}
			
			/// <summary>
			/// Lieferwoche YYYYWW
			/// </summary>
			public Int32? 	Lieferwoche
			{
				// Lieferwoche and Liefertermin are separate fields, and this class does not keep
				// them in step.
				get { return this.GetNullableInt32(LieferwocheFieldID); }
	            set { this[LieferwocheFieldID] = value; }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public Int32 LieferwocheValue
			{
				get { return this.GetInt32(LieferwocheFieldID); }
			}
			
			public DateTime? 	Liefertermin
			{
				get { return this.GetNullableDateTime(LieferterminFieldID); }
	            set { this[LieferterminFieldID] = value; }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public DateTime LieferterminValue
			{
				get { return this.GetDateTime(LieferterminFieldID); }
			}
			
			public string 	Artikelnummer
			{
				get { return this.GetNullableString(ArtikelnummerFieldID); }
	            set { this[ArtikelnummerFieldID] = value; }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public string ArtikelnummerValue
			{
				get { return this.GetString(ArtikelnummerFieldID); }
			}
			
			/// <summary>
			/// Artikelausprägung bedeutet, dass ein auf alphanummerische Artikelnummer ein numerischer Zusatz geschrieben wird "AError:" nicht eindeutig, "AError:2" eindeutig.
			/// </summary>
			public Int32? 	AuspraegungID
			{
				get { return this.GetNullableInt32(AuspraegungIDFieldID); }
	            set { this[AuspraegungIDFieldID] = value; }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public Int32 AuspraegungIDValue
			{
				get { return this.GetInt32(AuspraegungIDFieldID); }
			}
			
			public string 	Artikelgruppe
			{
				get { return this.GetNullableString(ArtikelgruppeFieldID); }
	            set { this[ArtikelgruppeFieldID] = value; }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public string ArtikelgruppeValue
			{
				get { return this.GetString(ArtikelgruppeFieldID); }
			}
			
			public string 	Kommissionsnummer
			{
				get { return this.GetNullableString(KommissionsnummerFieldID); }
	            set { this[KommissionsnummerFieldID] = value; }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public string KommissionsnummerValue
			{
				get { return this.GetString(KommissionsnummerFieldID); }
			}
			
			/// <summary>
			/// Artikelbezeichnung
			/// </summary>
			public string 	Bezeichnung1
			{
				get { return this.GetNullableString(Bezeichnung1FieldID); }
	            set { this[Bezeichnung1FieldID] = value; }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public string Bezeichnung1Value
			{
				get { return this.GetString(Bezeichnung1FieldID); }
			}
			
			public string 	Bezeichnung2
			{
				get { return this.GetNullableString(Bezeichnung2FieldID); }
	            set { this[Bezeichnung2FieldID] = value; }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public string Bezeichnung2Value
			{
				get { return this.GetString(Bezeichnung2FieldID); }
			}
			
			/// <summary>
			/// This property exposes an Int16 column as a bool and has no nullable form or Value
			/// twin.
			/// </summary>
			public bool 	DispoStatus
			{
				// Convert.ToBoolean treats any nonzero Int16 as true, so a stored 1 and a stored
				// -1 both read as true.
				get { return Convert.ToBoolean(this.GetInt16(DispoStatusFieldID)); }
	            // Writes -1 for true and 0 for false. For example, setting true on a row that held
	            // 1 changes the stored value to -1, although the property reads true both before
	            // and after.
	            set { if (value) this[DispoStatusFieldID] = (Int16)(-1); else this[DispoStatusFieldID] = (Int16)0;}
			}
			
			/// <summary>
			/// Hauptartikelgruppe
			/// </summary>
			public string 	Hauptartikelgruppe
			{
				get { return this.GetNullableString(HauptartikelgruppeFieldID); }
	            set { this[HauptartikelgruppeFieldID] = value; }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public string HauptartikelgruppeValue
			{
				get { return this.GetString(HauptartikelgruppeFieldID); }
			}
			
			/// <summary>
			/// Untere Artikelgruppe (bzw. Hauptartikelgruppe)
			/// </summary>
			public string 	Vaterartikelgruppe
			{
				get { return this.GetNullableString(VaterartikelgruppeFieldID); }
	            set { this[VaterartikelgruppeFieldID] = value; }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public string VaterartikelgruppeValue
			{
				get { return this.GetString(VaterartikelgruppeFieldID); }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public byte[] 	Timestamp
			{ 
				// This property only passes the byte array to and from the field; nothing in this
				// class compares it.
				get { return this.GetBytes(TimestampFieldID); } 
				set { this[TimestampFieldID] = value; }
			}

			#endregion
			#region EntityItem overrides
			/// <summary>
			/// Returns the .NET type of the corresponding business entity.
			/// </summary>
			public override Type EntityType
			{ 
				get
				{
					// Reports the concrete item type; IFAuftraegeSet.EntityType returns the same
					// type.
					return typeof(IFAuftraegeItem);
				}
			}
			
			/// <summary>
			/// Loads a entity item using the primary key value(s) as filter criteria.
			/// </summary>
			public static IFAuftraegeItem Create(IEntityAdapter adapter, Int16 mandant, Int32 belID)
			{
			    // Only builds an item in memory with the key and the adapter set through an object
			    // initializer; no query runs, so the other fields stay unset until they are
			    // assigned or loaded.
			    return new IFAuftraegeItem(mandant, belID) {Adapter = adapter};
			}
			
			/// <summary>
			/// Loads a entity item using the primary key value(s) as filter criteria.
			/// </summary>
			public static IFAuftraegeItem Fetch(IEntityAdapter adapter, Int16 mandant, Int32 belID)
			{
				// Defaults uncommittedSnapshot to false.
				return Fetch(adapter, mandant, belID, false);
			}
			
			/// <summary>
			/// Loads a entity item using the primary key value(s) as filter criteria.
			/// </summary>
			public static IFAuftraegeItem Fetch(IEntityAdapter adapter, Int16 mandant, Int32 belID, bool uncommittedSnapshot)
			{
   				QueryParameterList parameters = new QueryParameterList();
   				// The snapshot flag travels inside the parameter list; this class does not
   				// interpret it.
   				parameters.UncommittedSnapshot = uncommittedSnapshot;
   				
				// Both key columns become clause parameters, which narrows the query to the single
				// Mandant and BelID pair.
				parameters.AddClauseParameter(MandantFieldID, mandant);
				parameters.AddClauseParameter(BelIDFieldID, belID);
				
				return Fetch(adapter, parameters);				
			}

			/// <summary>
			/// Every other item Fetch here ends in this overload; callers can pass their own
			/// QueryParameterList for other filters.
			/// </summary>
			public static IFAuftraegeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				return adapter.Fetch<IFAuftraegeItem>(parameters);
			}

			/// <summary>
			/// Deletes the associated entity in the database using the primary key value(s) as filter criteria.
			/// </summary>
			public static bool Delete(IEntityAdapter adapter, Int16 mandant, Int32 belID)
			{
				// Builds a key-only item instead of loading the row first. The method returns the
				// IsSucceeded flag of TryDelete's result, so an unsuccessful delete comes back as
				// false.
				IFAuftraegeItem item = new IFAuftraegeItem(mandant, belID);
				
				// Delete entity
				return adapter.TryDelete(item).IsSucceeded;					
			}
			#endregion
			#region EntityItem Members
			/// <summary>
			/// Does nothing with any child entity passed in.
			/// </summary>
			protected override void UpdateConstrainedData(IEntityItem childEntity)
			{
				// Nothing to do
			}
			#endregion
	
		}
	// ************************* entity set ************************* //

		/// <summary>
		/// IF_Auftraege
		/// </summary>
		[Serializable()]
		public class IFAuftraegeSet : EntitySet<IFAuftraegeItem>
		{
			public IFAuftraegeSet() {}
			
			public override Type EntityType
			{ 
				get
				{
					// Must stay equal to the generic argument given to EntitySet.
					return typeof(IFAuftraegeItem);
				}
			}


			public static new IFAuftraegeSet Fetch(IEntityAdapter adapter, Int16 mandant)
			{
				// Defaults uncommittedSnapshot to false and loads every row of the given mandant.
				return Fetch(adapter, mandant, false);
			}

			public static new IFAuftraegeSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
			{
   				QueryParameterList parameters = new QueryParameterList();
   				parameters.UncommittedSnapshot = uncommittedSnapshot;
   				
				// Only Mandant is filtered, so the set can hold many BelID values; the literal
				// must equal IFAuftraegeItem.MandantFieldID.
				parameters.AddClauseParameter("Mandant", mandant);
				
				return Fetch(adapter, parameters);
			}

			/// <summary>
			/// The new modifier hides the inherited static Fetch, so callers get an IFAuftraegeSet
			/// back without casting.
			/// </summary>
			public static new IFAuftraegeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				return adapter.Fetch<IFAuftraegeSet>(parameters);
			}

			public IFAuftraegeItem FindItem(Int16 mandant, Int32 belID)
			{
				// Matches on both key columns, so at most one item per pair is expected; FindFirst
				// returns the first match.
				PredicatePropertyCollection properties = new PredicatePropertyCollection();
				properties.AddEquals("Mandant", mandant);
				properties.AddEquals("BelID", belID);
				
				return base.FindFirst(properties);
			}


		}
}
