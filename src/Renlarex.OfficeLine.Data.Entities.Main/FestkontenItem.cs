/*
 * Maps the Festkonten columns of one row to typed properties on top of EntityItem. Properties read
 * through the base typed getters and write through the string-keyed indexer, using the FieldID
 * constants. The four key columns Typ, Steuercode, GueltigAb and Mandant are set together by the
 * key constructor, which Create and Delete both use. Each nullable column has a nullable property
 * and a hidden ...Value twin that uses the non-nullable getter. The keyed Fetch chain sets
 * uncommittedSnapshot to false, builds a QueryParameterList from the four keys and passes it to
 * adapter.Fetch.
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
		public class FestkontenItem : EntityItem
		{

			#region Attribute Ids
			/// <summary>
			/// These names serve as indexer keys in the properties and as clause names in Fetch, so
			/// renaming one changes both the read/write key and the queried column.
			/// </summary>
			public const string TypFieldID = "Typ";
			public const string SteuercodeFieldID = "Steuercode";
			public const string GueltigAbFieldID = "GueltigAb";
			public const string MandantFieldID = "Mandant";
			public const string BezeichnungFieldID = "Bezeichnung";
			public const string KtoFieldID = "Kto";
			public const string KtotypFieldID = "Ktotyp";
			public const string StatusFieldID = "Status";
			public const string TimestampFieldID = "Timestamp";
			#endregion

			#region Constructors
			/// <summary>
			/// Constructor
			/// </summary>
			public FestkontenItem() : base()
			{			
			}

			/// <summary>
			/// Pk Constructor
			/// </summary>
			public FestkontenItem(short typ, short steuercode, DateTime gueltigAb, short mandant)
			: this()
			{
				// All four key columns are set, so Create and Delete get an item that carries the
				// full key.
				this.Typ = typ;
				this.Steuercode = steuercode;
				this.GueltigAb = gueltigAb;
				this.Mandant = mandant;
			}
				
			/// <summary>
			/// Copy Constructor
			/// </summary>
			public FestkontenItem(FestkontenItem source)
			{
				// Does not chain to this(); it hands source to the base Clone instead of setting
				// fields one by one.
				this.Clone(source);
			}
			#endregion

			#region Entity Fields
			//Spalte [Typ]			
			public short Typ 
			{
				get { return this.GetInt16(TypFieldID); }
				set { this[TypFieldID] = value; }
			}

			//Spalte [Steuercode]			
			public short Steuercode 
			{
				get { return this.GetInt16(SteuercodeFieldID); }
				set { this[SteuercodeFieldID] = value; }
			}

			//Spalte [GueltigAb]			
			public DateTime GueltigAb 
			{
				get { return this.GetDateTime(GueltigAbFieldID); }
				set { this[GueltigAbFieldID] = value; }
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

			//Spalte [Kto]			
			public string Kto 
			{
				get { return this.GetNullableString(KtoFieldID); }
				set { this[KtoFieldID] = value; }
			}

			//[Kto] value returned even if it is null			
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public string KtoValue 
			{
			  get { return this.GetString(KtoFieldID); }
			}

			//Spalte [Ktotyp]			
			public short? Ktotyp 
			{
				// Ktotyp and Status are short?, so an unset column comes back as null; KtotypValue
				// below reads the same column through GetInt16 for callers that need a plain
				// short.
				get { return this.GetNullableInt16(KtotypFieldID); }
				set { this[KtotypFieldID] = value; }
			}

			//[Ktotyp] value returned even if it is null			
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public short KtotypValue 
			{
			  get { return this.GetInt16(KtotypFieldID); }
			}

			//Spalte [Status]			
			public short? Status 
			{
				get { return this.GetNullableInt16(StatusFieldID); }
				set { this[StatusFieldID] = value; }
			}

			//[Status] value returned even if it is null			
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public short StatusValue 
			{
			  get { return this.GetInt16(StatusFieldID); }
			}

			//Spalte [Timestamp]			
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public byte[] Timestamp 
			{
				// Hidden from data binding and property browsers, like the ...Value twins.
				get { return this.GetBytes(TimestampFieldID); }
				set { this[TimestampFieldID] = value; }
			}
			#endregion

			#region EntityItem implementation and overrides

			public override Type EntityType {
				get {return typeof(FestkontenItem);}
			}


			//create
			public static FestkontenItem Create(IEntityAdapter adapter, short typ, short steuercode, DateTime gueltigAb, short mandant)
			{
				FestkontenItem item = new FestkontenItem(typ, steuercode, gueltigAb, mandant);
				// The adapter is attached here; the key constructor itself does not set Adapter.
				item.Adapter = adapter;
				return item;
			}

			//fetch
			public static FestkontenItem Fetch(IEntityAdapter adapter, short typ, short steuercode, DateTime gueltigAb, short mandant)
			{
				return FestkontenItem.Fetch(adapter, typ, steuercode, gueltigAb, mandant, false);
			}

			//fetch
			public static FestkontenItem Fetch(IEntityAdapter adapter, short typ, short steuercode, DateTime gueltigAb, short mandant, bool uncommittedSnapshot)
			{
                // Each key column becomes a clause parameter under the same FieldID constant the
                // property uses; for example typ 1, steuercode 2, a gueltigAb date and mandant 3
                // give four clauses.
                QueryParameterList parameters = new QueryParameterList();
				parameters.UncommittedSnapshot = uncommittedSnapshot;
				parameters.AddClauseParameter(TypFieldID, typ);
				parameters.AddClauseParameter(SteuercodeFieldID, steuercode);
				parameters.AddClauseParameter(GueltigAbFieldID, gueltigAb);
				parameters.AddClauseParameter(MandantFieldID, mandant);
				return FestkontenItem.Fetch(adapter, parameters);
			}

			public static FestkontenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				return (FestkontenItem)adapter.Fetch<FestkontenItem>(parameters);
			}


			//delete
			public static bool Delete(IEntityAdapter adapter, short typ, short steuercode, DateTime gueltigAb, short mandant)
			{
				// The throwaway item carries only the key values, and only the IsSucceeded flag of
				// the TryDelete result is returned.
				FestkontenItem item = new FestkontenItem(typ, steuercode, gueltigAb, mandant);
				return adapter.TryDelete(item).IsSucceeded;
			}

			/// <summary>
			/// The override has an empty body, so calls with any child entity do nothing here.
			/// </summary>
			protected override void UpdateConstrainedData(IEntityItem childEntity)
			{
			}
			#endregion

		}
	}
