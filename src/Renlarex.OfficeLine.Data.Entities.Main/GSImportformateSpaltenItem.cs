/*
 * Maps one column definition of an import format to typed properties on EntityItem, keyed by
 * Importformat together with Spalte. Feldname and Bezeichnung are nullable strings with hidden
 * ...Value twins, Pflichtfeld is a flag stored as Int16 -1 or 0, and Timestamp is hidden from
 * binding. Create, the keyed Fetch chain and Delete all build on the two-part key; Fetch sets
 * uncommittedSnapshot to false by default.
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
		[Serializable]
		public class GSImportformateSpaltenItem : EntityItem
		{

			#region Attribute Ids
			public const string ImportformatFieldID = "Importformat";
			public const string SpalteFieldID = "Spalte";
			public const string FeldnameFieldID = "Feldname";
			public const string BezeichnungFieldID = "Bezeichnung";
			public const string PflichtfeldFieldID = "Pflichtfeld";
			public const string TimestampFieldID = "Timestamp";
			#endregion

			#region Constructors
			/// <summary>
			/// Constructor
			/// </summary>
			public GSImportformateSpaltenItem() : base()
			{			
			}

			/// <summary>
			/// Pk Constructor
			/// </summary>
			public GSImportformateSpaltenItem(string importformat, short spalte)
			: this()
			{
				// Both key parts are set; an item built this way is what Create returns and what
				// Delete sends.
				this.Importformat = importformat;
				this.Spalte = spalte;
			}
				
			/// <summary>
			/// Copy Constructor
			/// </summary>
			public GSImportformateSpaltenItem(GSImportformateSpaltenItem source)
			{
				// Copies through the base Clone and does not run this().
				this.Clone(source);
			}
			#endregion

			#region Entity Fields
			//Spalte [Importformat]			
			public string Importformat 
			{
				get { return this.GetString(ImportformatFieldID); }
				set { this[ImportformatFieldID] = value; }
			}

			//Spalte [Spalte]			
			public short Spalte 
			{
				// Spalte is a short, so its key values range from -32768 to 32767.
				get { return this.GetInt16(SpalteFieldID); }
				set { this[SpalteFieldID] = value; }
			}

			//Spalte [Feldname]			
			public string Feldname 
			{
				get { return this.GetNullableString(FeldnameFieldID); }
				set { this[FeldnameFieldID] = value; }
			}

			//[Feldname] value returned even if it is null			
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public string FeldnameValue 
			{
			  get { return this.GetString(FeldnameFieldID); }
			}

			//Spalte [Bezeichnung]			
			public string Bezeichnung 
			{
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

			//Spalte [Pflichtfeld]			
			public bool Pflichtfeld 
			{
				// Any non-zero stored short reads as true; for example, 1 and -1 both give true.
				get { return Convert.ToBoolean(this.GetInt16(PflichtfeldFieldID)); }
				set 
				{
				    // True is written as -1 and false as 0.
				    if (value)
				        this[PflichtfeldFieldID] = Convert.ToInt16(-1);
				    else
				        this[PflichtfeldFieldID] = Convert.ToInt16(0);
				}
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
				get {return typeof(GSImportformateSpaltenItem);}
			}


			//create
			public static GSImportformateSpaltenItem Create(IEntityAdapter adapter, string importformat, short spalte)
			{
				GSImportformateSpaltenItem item = new GSImportformateSpaltenItem(importformat, spalte);
				// The adapter is set on the new item here; the constructor alone does not set it.
				item.Adapter = adapter;
				return item;
			}

			//fetch
			public static GSImportformateSpaltenItem Fetch(IEntityAdapter adapter, string importformat, short spalte)
			{
				return GSImportformateSpaltenItem.Fetch(adapter, importformat, spalte, false);
			}

			//fetch
			public static GSImportformateSpaltenItem Fetch(IEntityAdapter adapter, string importformat, short spalte, bool uncommittedSnapshot)
			{
                // Importformat and Spalte become two clause parameters under their FieldID names,
                // for example "A" and 3.
                QueryParameterList parameters = new QueryParameterList();
				parameters.UncommittedSnapshot = uncommittedSnapshot;
				parameters.AddClauseParameter(ImportformatFieldID, importformat);
				parameters.AddClauseParameter(SpalteFieldID, spalte);
				return GSImportformateSpaltenItem.Fetch(adapter, parameters);
			}

			public static GSImportformateSpaltenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				// Entry point for any parameter list, including one a caller builds with other
				// clauses.
				return (GSImportformateSpaltenItem)adapter.Fetch<GSImportformateSpaltenItem>(parameters);
			}


			//delete
			public static bool Delete(IEntityAdapter adapter, string importformat, short spalte)
			{
				// Only IsSucceeded of the TryDelete result is returned, so callers see just true
				// or false.
				GSImportformateSpaltenItem item = new GSImportformateSpaltenItem(importformat, spalte);
				return adapter.TryDelete(item).IsSucceeded;
			}

			/// <summary>
			/// Empty body; nothing is done with the child entity.
			/// </summary>
			protected override void UpdateConstrainedData(IEntityItem childEntity)
			{
			}
			#endregion

		}
	}
