/*
 * Maps one grouping row to typed properties on EntityItem, keyed by four columns: Typ and
 * GruppeInt as int, Gruppe as string and Mandant as short. Getters read through the base typed
 * getters, and setters write through the indexer with the FieldID constants. Bezeichnung, Tag and
 * Memo are nullable strings with hidden ...Value twins. Create, Delete and the keyed Fetch chain
 * start from the four-part key constructor or from the same four clause parameters.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Xml.Serialization;

using Renlarex.OfficeLine.Data;

using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.Core.Data;

	namespace Renlarex.OfficeLine.Data.Entities.Main
	{				
		/// <summary>
		/// The class represents the grouping definition entity.
		/// </summary>
		[Serializable]
		public class GruppenItem : EntityItem
		{

			#region Attribute Ids
			/// <summary>
			/// Typ here is an int read with GetInt32, unlike the short Typ in FestkontenItem.
			/// </summary>
			public const string TypFieldID = "Typ";
			public const string GruppeFieldID = "Gruppe";
			public const string GruppeIntFieldID = "GruppeInt";
			public const string MandantFieldID = "Mandant";
			public const string BezeichnungFieldID = "Bezeichnung";
			public const string TagFieldID = "Tag";
			public const string MemoFieldID = "Memo";
			public const string TimestampFieldID = "Timestamp";
			#endregion

			#region Constructors
			/// <summary>
			/// Constructor
			/// </summary>
			public GruppenItem() : base()
			{			
			}

			/// <summary>
			/// Pk Constructor
			/// </summary>
			public GruppenItem(int typ, string gruppe, int gruppeInt, short mandant)
			: this()
			{
				// All four key parts are set; Gruppe and GruppeInt are separate columns, and both
				// belong to the key.
				this.Typ = typ;
				this.Gruppe = gruppe;
				this.GruppeInt = gruppeInt;
				this.Mandant = mandant;
			}
				
			/// <summary>
			/// Copy Constructor
			/// </summary>
			public GruppenItem(GruppenItem source)
			{
				// The copy goes through the base Clone without running this().
				this.Clone(source);
			}
			#endregion

			#region Entity Fields
			//Spalte [Typ]			
			public int Typ 
			{
				get { return this.GetInt32(TypFieldID); }
				set { this[TypFieldID] = value; }
			}

			//Spalte [Gruppe]			
			public string Gruppe 
			{
				// Gruppe uses GetString and has no nullable form or ...Value twin.
				get { return this.GetString(GruppeFieldID); }
				set { this[GruppeFieldID] = value; }
			}

			//Spalte [GruppeInt]			
			public int GruppeInt 
			{
				// GruppeInt is a plain int key column read with GetInt32.
				get { return this.GetInt32(GruppeIntFieldID); }
				set { this[GruppeIntFieldID] = value; }
			}

			//Spalte [Mandant]			
			public short Mandant 
			{
				get { return this.GetInt16(MandantFieldID); }
				set { this[MandantFieldID] = value; }
			}

			//Spalte [Bezeichnung]			
			public string Bezeichnung 
			{
				// This is the nullable reading for binding; BezeichnungValue below reads the same
				// column through GetString.
				get { return this.GetNullableString(BezeichnungFieldID); }
				set { this[BezeichnungFieldID] = value; }
			}

			//[Bezeichnung] value returned even if it is null			
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public string BezeichnungValue 
			{
			  get { return this.GetString(BezeichnungFieldID); }
			}

			//Spalte [Tag]			
			public string Tag 
			{
				get { return this.GetNullableString(TagFieldID); }
				set { this[TagFieldID] = value; }
			}

			//[Tag] value returned even if it is null			
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public string TagValue 
			{
			  get { return this.GetString(TagFieldID); }
			}

			//Spalte [Memo]			
			public string Memo 
			{
				get { return this.GetNullableString(MemoFieldID); }
				set { this[MemoFieldID] = value; }
			}

			//[Memo] value returned even if it is null			
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public string MemoValue 
			{
			  get { return this.GetString(MemoFieldID); }
			}

			//Spalte [Timestamp]			
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public byte[] Timestamp 
			{
				get { return this.GetBytes(TimestampFieldID); }
				set { this[TimestampFieldID] = value; }
			}
			#endregion

			#region EntityItem implementation and overrides

			public override Type EntityType {
				get {return typeof(GruppenItem);}
			}


			//create
			public static GruppenItem Create(IEntityAdapter adapter, int typ, string gruppe, int gruppeInt, short mandant)
			{
				GruppenItem item = new GruppenItem(typ, gruppe, gruppeInt, mandant);
				// The adapter is attached to the new item only here.
				item.Adapter = adapter;
				return item;
			}

			//fetch
			public static GruppenItem Fetch(IEntityAdapter adapter, int typ, string gruppe, int gruppeInt, short mandant)
			{
				// Sets uncommittedSnapshot to false.
				return GruppenItem.Fetch(adapter, typ, gruppe, gruppeInt, mandant, false);
			}

			//fetch
			public static GruppenItem Fetch(IEntityAdapter adapter, int typ, string gruppe, int gruppeInt, short mandant, bool uncommittedSnapshot)
			{
                // Four clause parameters, one per key column; for example typ 1, gruppe "A",
                // gruppeInt 0 and mandant 2 give four clauses.
                QueryParameterList parameters = new QueryParameterList();
				parameters.UncommittedSnapshot = uncommittedSnapshot;
				parameters.AddClauseParameter(TypFieldID, typ);
				parameters.AddClauseParameter(GruppeFieldID, gruppe);
				parameters.AddClauseParameter(GruppeIntFieldID, gruppeInt);
				parameters.AddClauseParameter(MandantFieldID, mandant);
				return GruppenItem.Fetch(adapter, parameters);
			}

			public static GruppenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				// Every parameter list ends up here, so callers can also fetch by other columns.
				return (GruppenItem)adapter.Fetch<GruppenItem>(parameters);
			}


			//delete
			public static bool Delete(IEntityAdapter adapter, int typ, string gruppe, int gruppeInt, short mandant)
			{
				// The delete target is built from the four key values only, and only TryDelete's
				// IsSucceeded is returned.
				GruppenItem item = new GruppenItem(typ, gruppe, gruppeInt, mandant);
				return adapter.TryDelete(item).IsSucceeded;
			}

			/// <summary>
			/// Empty body; nothing happens for any child entity.
			/// </summary>
			protected override void UpdateConstrainedData(IEntityItem childEntity)
			{
			}
			#endregion

		}
	}
