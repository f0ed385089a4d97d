/*
 * Maps ImportdefinitionenDetails rows to an entity item and a typed set. The item is keyed by ID
 * together with the string Ziel, and the standard constructor, Create, Fetch, Delete and the set's
 * FindItem all use that pair. IDDetail is stored but never used as a filter. The item's static
 * helpers send database work through the caller's IEntityAdapter, while the set adds no clause
 * parameter and so loads every row at once.
 */
using System;
using System.Data;

using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	// ************************* entity item ************************* //

		[Serializable()]
		public class ImportdefinitionenDetailsItem : EntityItem
		{
			/// <summary>
			/// These names are used by the accessors and by the item's Fetch. The set's FindItem
			/// repeats "ID" and "Ziel" as literals, so those literals must change along with the
			/// constants.
			/// </summary>
			public const string IDFieldID = "ID";
			public const string IDDetailFieldID = "IDDetail";
			public const string ZielFieldID = "Ziel";
			public const string QuelleFieldID = "Quelle";
			public const string ZielbeschreibungFieldID = "Zielbeschreibung";
			public const string KonstanteFieldID = "Konstante";
			public const string TimestampFieldID = "Timestamp";
			#region Constructors
			/// <summary>
			/// Basic constructor. Creates an item of type ImportdefinitionenDetailsItem
			/// </summary>
			public ImportdefinitionenDetailsItem() {}

			/// <summary>
			/// Standard constructor.
			/// </summary>
			public ImportdefinitionenDetailsItem(Int32 iD, string ziel)
			{		
				// Sets only the two key parts; all other fields stay unassigned.
				this.ID = iD;
				this.Ziel = ziel;
			}

			/// <summary>
			/// Copy constructor.
			/// </summary>
			public ImportdefinitionenDetailsItem(ImportdefinitionenDetailsItem source)
			{
				base.Clone(source);
			}
			
			#endregion

			#region Properties
			public Int32 	ID
			{
				get { return this.GetInt32(IDFieldID); }
				set { this[IDFieldID] = value; }
			}
	        
			/// <summary>
			/// A plain Int32 outside the key pair; no helper in this file filters on it.
			/// </summary>
			public Int32 	IDDetail
			{
				get { return this.GetInt32(IDDetailFieldID); }
				set { this[IDDetailFieldID] = value; }
			}
	        
			/// <summary>
			/// Unlike Quelle, Zielbeschreibung and Konstante, Ziel is read with GetString and has
			/// no nullable form or Value twin; it is half of the key used by every lookup.
			/// </summary>
			public string 	Ziel
			{
				get { return this.GetString(ZielFieldID); }
				set { this[ZielFieldID] = value; }
				
			}
			
			public string 	Quelle
			{
				// A nullable read; QuelleValue below reads the same field through GetString.
				get { return this.GetNullableString(QuelleFieldID); }
	            set { this[QuelleFieldID] = value; }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public string QuelleValue
			{
				get { return this.GetString(QuelleFieldID); }
			}
			
			public string 	Zielbeschreibung
			{
				get { return this.GetNullableString(ZielbeschreibungFieldID); }
	            set { this[ZielbeschreibungFieldID] = value; }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public string ZielbeschreibungValue
			{
				get { return this.GetString(ZielbeschreibungFieldID); }
			}
			
			public string 	Konstante
			{
				get { return this.GetNullableString(KonstanteFieldID); }
	            set { this[KonstanteFieldID] = value; }
			}
			
			[HiddenForDataBindingAttribute]
			[System.ComponentModel.Browsable(false)]
			public string KonstanteValue
			{
				get { return this.GetString(KonstanteFieldID); }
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
					return typeof(ImportdefinitionenDetailsItem);
				}
			}
			
			/// <summary>
			/// Loads a entity item using the primary key value(s) as filter criteria.
			/// </summary>
			public static ImportdefinitionenDetailsItem Create(IEntityAdapter adapter, Int32 iD, string ziel)
			{
			    // Only constructs the item: it sets ID, Ziel and the adapter and runs no query.
			    return new ImportdefinitionenDetailsItem(iD, ziel) {Adapter = adapter};
			}
			
			/// <summary>
			/// Loads a entity item using the primary key value(s) as filter criteria.
			/// </summary>
			public static ImportdefinitionenDetailsItem Fetch(IEntityAdapter adapter, Int32 iD, string ziel)
			{
				// Defaults uncommittedSnapshot to false.
				return Fetch(adapter, iD, ziel, false);
			}
			
			/// <summary>
			/// Loads a entity item using the primary key value(s) as filter criteria.
			/// </summary>
			public static ImportdefinitionenDetailsItem Fetch(IEntityAdapter adapter, Int32 iD, string ziel, bool uncommittedSnapshot)
			{
   				QueryParameterList parameters = new QueryParameterList();
   				parameters.UncommittedSnapshot = uncommittedSnapshot;
   				
				// Both key parts become clause parameters, and ziel is passed on exactly as given.
				parameters.AddClauseParameter(IDFieldID, iD);
				parameters.AddClauseParameter(ZielFieldID, ziel);
				
				return Fetch(adapter, parameters);				
			}

			public static ImportdefinitionenDetailsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				// The two-key Fetch ends here; callers with other filters can build their own
				// QueryParameterList.
				return adapter.Fetch<ImportdefinitionenDetailsItem>(parameters);
			}

			/// <summary>
			/// Deletes the associated entity in the database using the primary key value(s) as filter criteria.
			/// </summary>
			public static bool Delete(IEntityAdapter adapter, Int32 iD, string ziel)
			{
				// Builds a key-only item without loading the row and returns the IsSucceeded flag
				// of TryDelete's result, so failure comes back as false.
				ImportdefinitionenDetailsItem item = new ImportdefinitionenDetailsItem(iD, ziel);
				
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

		[Serializable()]
		public class ImportdefinitionenDetailsSet : EntitySet<ImportdefinitionenDetailsItem>
		{
			public ImportdefinitionenDetailsSet() {}
			
			public override Type EntityType
			{ 
				get
				{
					return typeof(ImportdefinitionenDetailsItem);
				}
			}


			public static new ImportdefinitionenDetailsSet Fetch(IEntityAdapter adapter)
			{
				// Unlike the other sets, this one has no Mandant overload; this form defaults
				// uncommittedSnapshot to false.
				return Fetch(adapter, false);
			}

			public static new ImportdefinitionenDetailsSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
			{
   				QueryParameterList parameters = new QueryParameterList();
   				parameters.UncommittedSnapshot = uncommittedSnapshot;
   				
				
				// The list carries the snapshot flag but no clause parameter, so the adapter gets
				// no row filter.
				return Fetch(adapter, parameters);
			}

			public static new ImportdefinitionenDetailsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				// The new modifier hides the inherited static Fetch, so the result comes back
				// typed as ImportdefinitionenDetailsSet.
				return adapter.Fetch<ImportdefinitionenDetailsSet>(parameters);
			}

			public ImportdefinitionenDetailsItem FindItem(Int32 iD, string ziel)
			{
				// Returns the first item that base.FindFirst yields for equal ID and Ziel; this
				// method takes no adapter.
				PredicatePropertyCollection properties = new PredicatePropertyCollection();
				properties.AddEquals("ID", iD);
				properties.AddEquals("Ziel", ziel);
				
				return base.FindFirst(properties);
			}


		}
}
