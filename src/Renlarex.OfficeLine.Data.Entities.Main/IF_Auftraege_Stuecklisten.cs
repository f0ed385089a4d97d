using System;
using System.Data;

using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	// ************************* entity item ************************* //

		/// <summary>
		/// Behandelt die Datenbanktabelle IF_Auftraege_Stuecklisten
		/// </summary>
		[Serializable()]
		public class IFAuftraegeStuecklistenItem : EntityItem
		{
			/// <summary>
			/// BelPosStID with Mandant forms the key used by Fetch, Delete and FindItem. BelID is
			/// only a nullable link to the order in IF_Auftraege.
			/// </summary>
			public const string BelPosStIDFieldID = "BelPosStID";
			public const string MandantFieldID = "Mandant";
			public const string BelIDFieldID = "BelID";
			public const string ArtikelnummerFieldID = "Artikelnummer";
			public const string AuspraegungIDFieldID = "AuspraegungID";
			public const string MengeFaktorFieldID = "MengeFaktor";
			public const string MengeBasisFieldID = "MengeBasis";
			public const string MengeBasiseinheitFieldID = "MengeBasiseinheit";
			public const string MengeBasisNKSFieldID = "MengeBasisNKS";
			public const string SortierungFieldID = "Sortierung";
			public const string TimestampFieldID = "Timestamp";
			#region Constructors
			/// <summary>
			/// Basic constructor. Creates an item of type IFAuftraegeStuecklistenItem
			/// </summary>
			public IFAuftraegeStuecklistenItem() {}

			/// <summary>
			/// Standard constructor.
			/// </summary>
			public IFAuftraegeStuecklistenItem(Int16 mandant)
			{		
				// Only the company is set. BelPosStID is left at its default and must be set
				// before this item is used to fetch or delete.
				this.Mandant = mandant;
			}

			/// <summary>
			/// Copy constructor.
			/// </summary>
			public IFAuftraegeStuecklistenItem(IFAuftraegeStuecklistenItem source)
			{
				// Unlike the order item's copy constructor, this copy keeps the source's
				// BelPosStID. The copy therefore still points at the same row key.
				base.Clone(source);
			}
			
			#endregion

			#region Properties
			/// <summary>
			/// Primärschlüssel in Verbindung mit Anfrage (BelID)
			/// </summary>
			public Int32 BelPosStID
			{
				get { return this.GetInt32(BelPosStIDFieldID); }
				set { this[BelPosStIDFieldID] = value; }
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
			/// Anfrage-Nummer aus IF_Auftraege!!
			/// </summary>
			public Int32? 	BelID
			{
				get { return this.GetNullableInt32(BelIDFieldID); }
	            set { this[BelIDFieldID] = value; }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public Int32 BelIDValue
			{
				get { return this.GetInt32(BelIDFieldID); }
			}
			
			/// <summary>
			/// Artikelnummer der Stücklistenposition
			/// </summary>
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
			
			/// <summary>
			/// Faktor, mit welchem die Anzahl an Stücklisten multipliziert wird um die Menge der Stücklistenposition zu erhalten
			/// </summary>
			public decimal? 	MengeFaktor
			{
				// Per the description, a line's quantity is the number of parts lists times this
				// factor. For example, 3 lists with a factor of 2.5 give 7.5.
				get { return this.GetNullableDecimal(MengeFaktorFieldID); }
	            set { this[MengeFaktorFieldID] = value; }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public decimal MengeFaktorValue
			{
				get { return this.GetDecimal(MengeFaktorFieldID); }
			}
			
			/// <summary>
			/// Menge in Basiseinheit
			/// </summary>
			public decimal? 	MengeBasis
			{
				get { return this.GetNullableDecimal(MengeBasisFieldID); }
	            set { this[MengeBasisFieldID] = value; }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public decimal MengeBasisValue
			{
				get { return this.GetDecimal(MengeBasisFieldID); }
			}
			
			/// <summary>
			/// Basiseinheit des Artikels
			/// </summary>
			public string 	MengeBasiseinheit
			{
				// The column is spelled MengeBasiseinheit here, with a lower-case e, but
				// MengeBasisEinheit in IF_Auftraege. Use each spelling with its own table.
				get { return this.GetNullableString(MengeBasiseinheitFieldID); }
	            set { this[MengeBasiseinheitFieldID] = value; }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public string MengeBasiseinheitValue
			{
				get { return this.GetString(MengeBasiseinheitFieldID); }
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
			/// Sortierung pro Stücklisten-Anfrage
			/// </summary>
			public Int32? 	Sortierung
			{
				get { return this.GetNullableInt32(SortierungFieldID); }
	            set { this[SortierungFieldID] = value; }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public Int32 SortierungValue
			{
				get { return this.GetInt32(SortierungFieldID); }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public byte[] 	Timestamp
			{ 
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
					return typeof(IFAuftraegeStuecklistenItem);
				}
			}
			
			/// <summary>
			/// Loads a entity item using the primary key value(s) as filter criteria.
			/// </summary>
			public static IFAuftraegeStuecklistenItem Create(IEntityAdapter adapter, Int16 mandant)
			{
			    // Returns an unsaved item that has only the company set. The key BelPosStID is
			    // still unassigned.
			    return new IFAuftraegeStuecklistenItem(mandant) {Adapter = adapter};
			}
			
			/// <summary>
			/// Loads a entity item using the primary key value(s) as filter criteria.
			/// </summary>
			public static IFAuftraegeStuecklistenItem Fetch(IEntityAdapter adapter, Int16 mandant, Int32 belPosStID)
			{
				return Fetch(adapter, mandant, belPosStID, false);
			}
			
			/// <summary>
			/// Loads a entity item using the primary key value(s) as filter criteria.
			/// </summary>
			public static IFAuftraegeStuecklistenItem Fetch(IEntityAdapter adapter, Int16 mandant, Int32 belPosStID, bool uncommittedSnapshot)
			{
   				QueryParameterList parameters = new QueryParameterList();
   				parameters.UncommittedSnapshot = uncommittedSnapshot;
   				
				parameters.AddClauseParameter(MandantFieldID, mandant);
				parameters.AddClauseParameter(BelPosStIDFieldID, belPosStID);
				
				return Fetch(adapter, parameters);				
			}

			public static IFAuftraegeStuecklistenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				return adapter.Fetch<IFAuftraegeStuecklistenItem>(parameters);
			}

			/// <summary>
			/// Deletes the associated entity in the database using the primary key value(s) as filter criteria.
			/// </summary>
			public static bool Delete(IEntityAdapter adapter, Int16 mandant, Int32 belPosStID)
			{
				// The key must be set on the item before TryDelete, because the constructor sets
				// only the company.
				IFAuftraegeStuecklistenItem item = new IFAuftraegeStuecklistenItem(mandant);
				item.BelPosStID = belPosStID;
				
				// Delete entity
				return adapter.TryDelete(item).IsSucceeded;					
			}
			#endregion
			#region EntityItem Members
			protected override void UpdateConstrainedData(IEntityItem childEntity)
			{
				// Nothing to do
			}
			#endregion
	
		}
	// ************************* entity set ************************* //

		/// <summary>
		/// IF_Auftraege_Stuecklisten
		/// </summary>
		[Serializable()]
		public class IFAuftraegeStuecklistenSet : EntitySet<IFAuftraegeStuecklistenItem>
		{
			public IFAuftraegeStuecklistenSet() {}
			
			public override Type EntityType
			{ 
				get
				{
					return typeof(IFAuftraegeStuecklistenItem);
				}
			}


			public static new IFAuftraegeStuecklistenSet Fetch(IEntityAdapter adapter, Int16 mandant)
			{
				return Fetch(adapter, mandant, false);
			}

			/// <summary>
			/// Filters by company only. This returns the lines of every order of that company, not
			/// of a single BelID.
			/// </summary>
			public static new IFAuftraegeStuecklistenSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
			{
   				QueryParameterList parameters = new QueryParameterList();
   				parameters.UncommittedSnapshot = uncommittedSnapshot;
   				
				parameters.AddClauseParameter("Mandant", mandant);
				
				return Fetch(adapter, parameters);
			}

			public static new IFAuftraegeStuecklistenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				return adapter.Fetch<IFAuftraegeStuecklistenSet>(parameters);
			}

			public IFAuftraegeStuecklistenItem FindItem(Int16 mandant, Int32 belPosStID)
			{
				PredicatePropertyCollection properties = new PredicatePropertyCollection();
				properties.AddEquals("Mandant", mandant);
				properties.AddEquals("BelPosStID", belPosStID);
				
				return base.FindFirst(properties);
			}


		}
}
