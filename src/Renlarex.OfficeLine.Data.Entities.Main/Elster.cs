using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Entity record for one electronic tax filing transmission, identified by the five key fields
	/// ZulassungsNummer, UebermittlungsStand, UebermittlungsNummer, Mandant and Test; Fetch, Delete
	/// and FindItem all match on exactly these five.
	/// </summary>
	[Serializable()]
	public class ElsterItem: EntityItem
	{
		#region Public Fields
		
		/// <summary>
		/// Field IDs are the names used both for the indexer storage and as query clause and
		/// predicate names, so renaming one changes which column the fetch and search address.
		/// </summary>
		public const string ZulassungsNummerFieldID = "ZulassungsNummer";
		public const string UebermittlungsStandFieldID = "UebermittlungsStand";
		public const string UebermittlungsNummerFieldID = "UebermittlungsNummer";
		public const string MandantFieldID = "Mandant";
		public const string TestFieldID = "Test";
		public const string UeberlaufzaehlerFieldID = "Ueberlaufzaehler";
		public const string ErstesSendenDatumFieldID = "ErstesSendenDatum";
		public const string ErstesSendenUhrzeitFieldID = "ErstesSendenUhrzeit";
		public const string DatenFieldID = "Daten";
		public const string TimestampFieldID = "Timestamp";
		#endregion
		#region Constructors	
		public ElsterItem()
			: base()
		{
		}
		/// <summary>
		/// Sets only the five key fields; all other fields stay unset until assigned, which is what
		/// Delete relies on to build a key-only item.
		/// </summary>
		public ElsterItem(string zulassungsNummer, short uebermittlungsStand, short uebermittlungsNummer, short mandant, short test)
		{
			this.ZulassungsNummer = zulassungsNummer;
			this.UebermittlungsStand = uebermittlungsStand;
			this.UebermittlungsNummer = uebermittlungsNummer;
			this.Mandant = mandant;
			this.Test = test;
		}
		
		/// <summary>
		/// Copies the field values of source through Clone instead of sharing its storage.
		/// </summary>
		public ElsterItem(ElsterItem source)
		{
			this.Clone(source);
		}
		#endregion
		#region Public Properties
		public string ZulassungsNummer
		{
			get { return GetString(ZulassungsNummerFieldID); }
			set { this[ZulassungsNummerFieldID] = value; }
		}
		public short UebermittlungsStand
		{
			get { return GetInt16(UebermittlungsStandFieldID); }
			set { this[UebermittlungsStandFieldID] = value; }
		}
		public short UebermittlungsNummer
		{
			get { return GetInt16(UebermittlungsNummerFieldID); }
			set { this[UebermittlungsNummerFieldID] = value; }
		}
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		public short Test
		{
			get { return GetInt16(TestFieldID); }
			set { this[TestFieldID] = value; }
		}
		/// <summary>
		/// Nullable accessor for the overflow counter; the Value twin below reads the same field
		/// through GetInt16 for callers that want a plain short.
		/// </summary>
		public short? Ueberlaufzaehler
		{
			get { return GetNullableInt16(UeberlaufzaehlerFieldID); }
			set { this[UeberlaufzaehlerFieldID] = value; }
		}
		/// <summary>
		/// Hidden from data binding and property grids so bound views show only the nullable form
		/// of this field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short UeberlaufzaehlerValue
		{
			get { return GetInt16(UeberlaufzaehlerFieldID); }
		}
		/// <summary>
		/// Date and time of first sending are kept as strings, not DateTime, so any formatting or
		/// parsing is up to the caller.
		/// </summary>
		public string ErstesSendenDatum
		{
			get { return GetNullableString(ErstesSendenDatumFieldID); }
			set { this[ErstesSendenDatumFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ErstesSendenDatumValue
		{
			get { return GetString(ErstesSendenDatumFieldID); }
		}
		public string ErstesSendenUhrzeit
		{
			get { return GetNullableString(ErstesSendenUhrzeitFieldID); }
			set { this[ErstesSendenUhrzeitFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ErstesSendenUhrzeitValue
		{
			get { return GetString(ErstesSendenUhrzeitFieldID); }
		}
		public string Daten
		{
			get { return GetString(DatenFieldID); }
			set { this[DatenFieldID] = value; }
		}
		/// <summary>
		/// Row version kept by the adapter; hidden from binding because it is not meant for user
		/// editing.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		#endregion
		#region EntityItem Public Overrides
		public override Type EntityType
		{
			get { return typeof(ElsterItem); }
		}
		#endregion
		#region Factory Methods
		/// <summary>
		/// Factory method to create a new <see cref="ElsterItem">Elster Item</see>.
		/// </summary>
		/// <param name="adapter">The adapter to use to create the entity.</param>
		/// <param name="zulassungsNummer">The value of the ZulassungsNummer property.</param>
		/// <param name="uebermittlungsStand">The value of the UebermittlungsStand property.</param>
		/// <param name="uebermittlungsNummer">The value of the UebermittlungsNummer property.</param>
		/// <param name="mandant">The value of the Mandant property.</param>
		/// <param name="test">The value of the Test property.</param>
		public static ElsterItem Create(IEntityAdapter adapter, string zulassungsNummer, short uebermittlungsStand, short uebermittlungsNummer, short mandant, short test)
		{
			// The adapter is attached only here; items built with the plain constructors have none
			// until one is set.
			return new ElsterItem(zulassungsNummer, uebermittlungsStand, uebermittlungsNummer, mandant, test) { Adapter = adapter };
		}
		/// <summary>
		/// Factory method to fetch an existing <see cref="ElsterItem">Elster (readonly)</see>.
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the item.</param>
		/// <param name="zulassungsNummer">The value of the ZulassungsNummer of the Item to fetch.</param>
		/// <param name="uebermittlungsStand">The value of the UebermittlungsStand of the Item to fetch.</param>
		/// <param name="uebermittlungsNummer">The value of the UebermittlungsNummer of the Item to fetch.</param>
		/// <param name="mandant">The value of the Mandant of the Item to fetch.</param>
		/// <param name="test">The value of the Test of the Item to fetch.</param>
		public static ElsterItem Fetch(IEntityAdapter adapter, string zulassungsNummer, short uebermittlungsStand, short uebermittlungsNummer, short mandant, short test)
		{
			// Defaults to committed reads only.
			return Fetch(adapter, zulassungsNummer, uebermittlungsStand, uebermittlungsNummer, mandant, test, false);
		}
	
		/// <summary>
		/// Factory method to fetch an existing <see cref="ElsterItem">Elster (readonly)</see> options to read uncommited data.
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the item.</param>
		/// <param name="zulassungsNummer">The value of the ZulassungsNummer of the Item to fetch.</param>
		/// <param name="uebermittlungsStand">The value of the UebermittlungsStand of the Item to fetch.</param>
		/// <param name="uebermittlungsNummer">The value of the UebermittlungsNummer of the Item to fetch.</param>
		/// <param name="mandant">The value of the Mandant of the Item to fetch.</param>
		/// <param name="test">The value of the Test of the Item to fetch.</param>
		/// <param name="uncommittedSnapshot">Indicates whether uncommitted data can be read from other transactions (true) or not (false).</param>
		public static ElsterItem Fetch(IEntityAdapter adapter, string zulassungsNummer, short uebermittlungsStand, short uebermittlungsNummer, short mandant, short test, bool uncommittedSnapshot)
		{
			// All five key parts are added as clause parameters; leaving one out would let the
			// query match more than one transmission.
			QueryParameterList parameters = new QueryParameterList();
			// True allows reading rows that other transactions have not yet committed.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ElsterItem.ZulassungsNummerFieldID, zulassungsNummer);
			parameters.AddClauseParameter(ElsterItem.UebermittlungsStandFieldID, uebermittlungsStand);
			parameters.AddClauseParameter(ElsterItem.UebermittlungsNummerFieldID, uebermittlungsNummer);
			parameters.AddClauseParameter(ElsterItem.MandantFieldID, mandant);
			parameters.AddClauseParameter(ElsterItem.TestFieldID, test);
			return Fetch(adapter, parameters);
		}
		/// <summary>
		/// Factory method to fetch an existing <see cref="ElsterItem">Elster</see>.
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the item.</param>
		/// <param name="parameters">The parameters to use to build the fetch query.</param>
		public static ElsterItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ElsterItem>(parameters);
		}
		/// <summary>
		/// Factory method to delete an existing <see cref="ElsterItem">Elster</see>.
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the item.</param>
		/// <param name="zulassungsNummer">The value of the ZulassungsNummer of the Item to delete.</param>
		/// <param name="uebermittlungsStand">The value of the UebermittlungsStand of the Item to delete.</param>
		/// <param name="uebermittlungsNummer">The value of the UebermittlungsNummer of the Item to delete.</param>
		/// <param name="mandant">The value of the Mandant of the Item to delete.</param>
		/// <param name="test">The value of the Test of the Item to delete.</param>
		public static bool Delete(IEntityAdapter adapter, string zulassungsNummer, short uebermittlungsStand, short uebermittlungsNummer, short mandant, short test)
		{
			// A new key-only item is enough for deletion because only the key fields identify the
			// row; the return value reports whether TryDelete succeeded rather than throwing.
			ElsterItem item = new ElsterItem(zulassungsNummer, uebermittlungsStand, uebermittlungsNummer, mandant, test);
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion Factory Methods
		/// <summary>
		/// No dependent child data to keep in step for this entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
	/// <summary>
	/// Collection of transmissions for one company, as loaded by the Mandant fetch.
	/// </summary>
	[Serializable()]
	public class ElsterSet : EntitySet<ElsterItem>
	{		
		public ElsterSet()
		{}
		#region EntityItem Public Overrides
		public override Type EntityType
		{
			get { return typeof(ElsterItem); }
		}
		#endregion
		#region Factory Methods
		/// <summary>
		/// Factory method to fetch a set of <see cref="ElsterSet">Elster</see>.
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the item.</param>
		/// <param name="mandant">The value of the Mandant of the Item to fetch.</param>
		public static ElsterSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}
	
		/// <summary>
		/// Factory method to fetch a set of <see cref="ElsterSet">Elster</see> options to read uncommited data.
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the item.</param>
		/// <param name="mandant">The value of the Mandant of the Item to fetch.</param>
		/// <param name="uncommittedSnapshot">Indicates whether uncommitted data can be read from other transactions (true) or not (false).</param>
		public static ElsterSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters only by Mandant, so the set holds every transmission of that company,
			// including test ones.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		/// <summary>
		/// Factory method to fetch a subset of <see cref="ElsterSet">Elster</see>.
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the item.</param>
		/// <param name="parameters">The parameters to use to build the fetch query.</param>
		public static ElsterSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ElsterSet>(parameters);
		}
		#endregion
		/// <summary>
		/// Finds a specific <see cref="ElsterItem">ElsterItem</see> in the <see cref="ElsterSet">Elster</see>.
		/// </summary>
		/// <param name="zulassungsNummer">The value of the ZulassungsNummer of the Item to fetch.</param>
		/// <param name="uebermittlungsStand">The value of the UebermittlungsStand of the Item to fetch.</param>
		/// <param name="uebermittlungsNummer">The value of the UebermittlungsNummer of the Item to fetch.</param>
		/// <param name="mandant">The value of the Mandant of the Item to fetch.</param>
		/// <param name="test">The value of the Test of the Item to fetch.</param>
		public ElsterItem FindItem(string zulassungsNummer, short uebermittlungsStand, short uebermittlungsNummer, short mandant, short test)
		{
			// Searches the already loaded set in memory, not the database; returns the first match
			// from FindFirst.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals("ZulassungsNummer", zulassungsNummer);
			predicates.AddEquals("UebermittlungsStand", uebermittlungsStand);
			predicates.AddEquals("UebermittlungsNummer", uebermittlungsNummer);
			predicates.AddEquals("Mandant", mandant);
			predicates.AddEquals("Test", test);
			return FindFirst(predicates);
		}
	}
}
