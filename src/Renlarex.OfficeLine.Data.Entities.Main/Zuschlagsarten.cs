/*
 * Defines the entity item and set for Zuschlagsarten rows, keyed by ZuschlagID plus Mandant, with
 * every column stored in the base entity's field store under the string keys declared below.
 * Static Create, Fetch and Delete turn a key into either a key-only item or a query parameter list
 * and pass it to an IEntityAdapter. Each item exposes two child sets, ZuschlagsartenDetails and
 * ZuschlagsartenGruppen, which are loaded on first read and cached in the item's Container.
 * UpdateConstrainedData copies the parent key onto child items. Flag columns are kept as short
 * values, -1 for true and 0 for false.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class ZuschlagsartenItem  : EntityItem
	{
		/// <summary>
		/// Each constant is the key for reading and writing its stored value and the column name
		/// used in query clauses and find predicates, so renaming one changes all three uses at
		/// once.
		/// </summary>
		public const string ZuschlagIDFieldID = "ZuschlagID";
		public const string MandantFieldID = "Mandant";
		public const string ZuschlagsartFieldID = "Zuschlagsart";
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string ObligatorischFieldID = "Obligatorisch";
		public const string PreiskennzeichenFieldID = "Preiskennzeichen";
		public const string BerechnungFieldID = "Berechnung";
		public const string GrundlageFieldID = "Grundlage";
		public const string IntrastatFieldID = "Intrastat";
		public const string InlandKostenAnteilFieldID = "InlandKostenAnteil";
		public const string RechnungswertAufteilenFieldID = "RechnungswertAufteilen";
		public const string StatistikwertAufteilenFieldID = "StatistikwertAufteilen";
		public const string VerwendenFieldID = "Verwenden";
		public const string TimestampFieldID = "Timestamp";

		public ZuschlagsartenItem()
		{
		}
		
		/// <summary>
		/// Assigns only the two key fields; Create and Delete build their items through this
		/// constructor.
		/// </summary>
		public ZuschlagsartenItem(int zuschlagID, short mandant)
		{
			ZuschlagID = zuschlagID;
			Mandant = mandant;
		}
		
		/// <summary>
		/// Clone runs first and ZuschlagID is then overwritten with 0, so the copy keeps the
		/// source's Mandant and other values but not its ZuschlagID; swapping the two lines would
		/// let Clone restore the source's ID.
		/// </summary>
		public ZuschlagsartenItem(ZuschlagsartenItem source)
		{
			Clone(source);
			ZuschlagID = 0;
		}
		
		public int ZuschlagID
		{
			get { return this.GetInt32(ZuschlagIDFieldID); }
			set { this[ZuschlagIDFieldID] = value; }      
		}
        
		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }      
		}
        
		public string Zuschlagsart
		{
			get { return this.GetString(ZuschlagsartFieldID); }
			set { this[ZuschlagsartFieldID] = value; }      
		}

		/// <summary>
		/// Artikelnummer reads through GetNullableString; ArtikelnummerValue below reads the same
		/// field through GetString and is hidden from data binding and the property browser.
		/// </summary>
		public string Artikelnummer
		{
			get { return this.GetNullableString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }      
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string ArtikelnummerValue
		{
			get { return this.GetString(ArtikelnummerFieldID); }
		} 
		
		/// <summary>
		/// Obligatorisch is a nullable short rather than one of the bool flags; ObligatorischValue
		/// reads the same field through GetInt16 for callers that need a plain short.
		/// </summary>
		public short? Obligatorisch
		{
			get { return this.GetNullableInt16(ObligatorischFieldID); }
			set { this[ObligatorischFieldID] = value; }      
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short ObligatorischValue
		{
			get { return this.GetInt16(ObligatorischFieldID); }
		} 
        
		/// <summary>
		/// The setter writes -1 for true and 0 for false, while the getter hands the stored short
		/// to Convert.ToBoolean, which returns true for any nonzero value, so a stored 1 also reads
		/// as true. Intrastat, RechnungswertAufteilen, StatistikwertAufteilen and Verwenden follow
		/// the same pattern.
		/// </summary>
		public bool Preiskennzeichen
		{
			get { return Convert.ToBoolean(this.GetInt16(PreiskennzeichenFieldID)); }
            set { if (value == true) { this[PreiskennzeichenFieldID] = (short)(-1); } else { this[PreiskennzeichenFieldID] = (short)0; } }      
		}
        
		public short Berechnung
		{
			get { return this.GetInt16(BerechnungFieldID); }
			set { this[BerechnungFieldID] = value; }      
		}
        
		public short Grundlage
		{
			get { return this.GetInt16(GrundlageFieldID); }
			set { this[GrundlageFieldID] = value; }      
		}
        
		public bool Intrastat
		{
			get { return Convert.ToBoolean(this.GetInt16(IntrastatFieldID)); }
            set { if (value == true) { this[IntrastatFieldID] = (short)(-1); } else { this[IntrastatFieldID] = (short)0; } }      
		}
        
		public decimal InlandKostenAnteil
		{
			get { return this.GetDecimal(InlandKostenAnteilFieldID); }
			set { this[InlandKostenAnteilFieldID] = value; }      
		}
        
		public bool RechnungswertAufteilen
		{
			get { return Convert.ToBoolean(this.GetInt16(RechnungswertAufteilenFieldID)); }
            set { if (value == true) { this[RechnungswertAufteilenFieldID] = (short)(-1); } else { this[RechnungswertAufteilenFieldID] = (short)0; } }      
		}
        
		public bool StatistikwertAufteilen
		{
			get { return Convert.ToBoolean(this.GetInt16(StatistikwertAufteilenFieldID)); }
            set { if (value == true) { this[StatistikwertAufteilenFieldID] = (short)(-1); } else { this[StatistikwertAufteilenFieldID] = (short)0; } }      
		}
        
		public bool Verwenden
		{
			get { return Convert.ToBoolean(this.GetInt16(VerwendenFieldID)); }
            set { if (value == true) { this[VerwendenFieldID] = (short)(-1); } else { this[VerwendenFieldID] = (short)0; } }      
		}
		
		/// <summary>
		/// Not part of the key, so Fetch, Delete and FindItem never match on it.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }      
		}
		
		#region Related Objects
		
		/// <summary>
		/// On the first read nothing is stored under this name in Container, so the set is loaded
		/// through GetRelatedZuschlagsartenDetails, its Parent is pointed at this item, and it is
		/// cached. Later reads return that cached set and do not query again. The name passed to
		/// GetChild and AddChild must match, or every read would reload.
		/// </summary>
		[TypeContained(typeof(Renlarex.OfficeLine.Data.Entities.Main.ZuschlagsartenDetailsItem))]
		public Renlarex.OfficeLine.Data.Entities.Main.ZuschlagsartenDetailsSet RelatedZuschlagsartenDetails
		{
			get
			{
				Renlarex.OfficeLine.Data.Entities.Main.ZuschlagsartenDetailsSet set = (Renlarex.OfficeLine.Data.Entities.Main.ZuschlagsartenDetailsSet)Container.GetChild("RelatedZuschlagsartenDetails");
				if(set == null)
				{
					set = GetRelatedZuschlagsartenDetails();
					set.Parent = this;
					Container.AddChild("RelatedZuschlagsartenDetails", set);
				}
				
				return set;
			}
		}
		

		/// <summary>
		/// Same load-once-and-cache pattern as RelatedZuschlagsartenDetails, under its own
		/// Container name and loaded through GetRelatedZuschlagsartenGruppen.
		/// </summary>
		[TypeContained(typeof(Renlarex.OfficeLine.Data.Entities.Main.ZuschlagsartenGruppenItem))]
		public Renlarex.OfficeLine.Data.Entities.Main.ZuschlagsartenGruppenSet RelatedZuschlagsartenGruppen
		{
			get
			{
				Renlarex.OfficeLine.Data.Entities.Main.ZuschlagsartenGruppenSet set = (Renlarex.OfficeLine.Data.Entities.Main.ZuschlagsartenGruppenSet)Container.GetChild("RelatedZuschlagsartenGruppen");
				if(set == null)
				{
					set = GetRelatedZuschlagsartenGruppen();
					set.Parent = this;
					Container.AddChild("RelatedZuschlagsartenGruppen", set);
				}
				
				return set;
			}
		}
		
		#endregion //Related Objects

		#region static
		public override Type EntityType
		{
			get { return typeof(ZuschlagsartenItem); }
		}
		
		/// <summary>
		/// Sets the key and attaches the adapter; nothing is fetched or saved here.
		/// </summary>
		public static ZuschlagsartenItem Create(IEntityAdapter adapter, int zuschlagID, short mandant)
		{
			ZuschlagsartenItem item = new ZuschlagsartenItem(zuschlagID, mandant);
			item.Adapter = adapter;
			return item;
		}
		
		public static ZuschlagsartenItem Fetch(IEntityAdapter adapter, int zuschlagID, short mandant)
		{
			return Fetch(adapter, zuschlagID, mandant, false);
		}
		
		/// <summary>
		/// Both key columns go into the clause, and uncommittedSnapshot is carried on the parameter
		/// list to the adapter.
		/// </summary>
		public static ZuschlagsartenItem Fetch(IEntityAdapter adapter, int zuschlagID, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ZuschlagIDFieldID, zuschlagID);
            parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		public static ZuschlagsartenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ZuschlagsartenItem>(parameters);
		}

		/// <summary>
		/// Deletes by key without loading the row first: a key-only item is passed to TryDelete,
		/// and only the result's IsSucceeded flag is returned.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int zuschlagID, short mandant)
		{
			ZuschlagsartenItem item = new ZuschlagsartenItem(zuschlagID, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}
		
		#endregion static
		
		#region Update Methods
		
		/// <summary>
		/// An item in the New state gets an empty set without touching the adapter. Otherwise
		/// details are fetched by this item's ZuschlagID and Mandant, with uncommittedSnapshot
		/// false.
		/// </summary>
		public ZuschlagsartenDetailsSet GetRelatedZuschlagsartenDetails()
		{
			if (State == EntityDataState.New)
				return new ZuschlagsartenDetailsSet();
				
			return ZuschlagsartenDetailsSet.Fetch(Adapter, ZuschlagID, Mandant, false);
		}

		public ZuschlagsartenGruppenSet GetRelatedZuschlagsartenGruppen()
		{
			if (State == EntityDataState.New)
				return new ZuschlagsartenGruppenSet();
				
			return ZuschlagsartenGruppenSet.Fetch(Adapter, ZuschlagID, Mandant, false);
		}

		/// <summary>
		/// Writes this item's ZuschlagID and Mandant into a child details or groups item so the
		/// child carries the parent's current key; children of any other type are left unchanged.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			if (childEntity is ZuschlagsartenDetailsItem)
			{
				((ZuschlagsartenDetailsItem) childEntity).ZuschlagID = ZuschlagID;
				((ZuschlagsartenDetailsItem) childEntity).Mandant = Mandant;
			}
			if (childEntity is ZuschlagsartenGruppenItem)
			{
				((ZuschlagsartenGruppenItem) childEntity).ZuschlagID = ZuschlagID;
				((ZuschlagsartenGruppenItem) childEntity).Mandant = Mandant;
			}
		}
		#endregion // Update Methods
	}


	[Serializable()]
	public class ZuschlagsartenSet : EntitySet<ZuschlagsartenItem>
	{
		public ZuschlagsartenSet()
		{
		}
		#region static
		public override Type EntityType
		{
			get { return typeof(ZuschlagsartenItem); }
		}
		
		/// <summary>
		/// Returns every row of the given Mandant, with no ZuschlagID filter.
		/// </summary>
		public static ZuschlagsartenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static ZuschlagsartenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ZuschlagsartenItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		public static ZuschlagsartenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ZuschlagsartenSet>(parameters);
		}
		#endregion
		
		/// <summary>
		/// Searches only the items already loaded in this set, using equality predicates on both
		/// key fields; the adapter is not queried.
		/// </summary>
		public ZuschlagsartenItem FindItem(int zuschlagID, short mandant)
		{
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
			predicateProperties.AddEquals(ZuschlagsartenItem.ZuschlagIDFieldID, zuschlagID);
			predicateProperties.AddEquals(ZuschlagsartenItem.MandantFieldID, mandant);

			return FindFirst(predicateProperties);
		}
	}
}
