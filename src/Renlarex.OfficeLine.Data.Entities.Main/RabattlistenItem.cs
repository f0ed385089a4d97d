/*
 * Represents one discount list row keyed by Mandant and ID, reading and writing each column by
 * name through the EntityItem indexer and typed getters. The static Create, Fetch and Delete
 * methods work through an IEntityAdapter, and every Fetch overload narrows down to a
 * QueryParameterList. The article rows of a list are loaded lazily through
 * RelatedRabattlistenArtikel and cached in Container. UpdateConstrainedData keeps those rows
 * pointing at the list by copying Mandant and ID into each child's Mandant and ListeID.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Data.Entities.Main;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class RabattlistenItem: EntityItem
	{
		#region constants

		/// <summary>
		/// These field ID strings are also used as clause parameter names in Fetch, so they must
		/// match the column names the adapter uses.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		public const string BezeichnungFieldID = "Bezeichnung";
		public const string IstAktionFieldID = "IstAktion";
		public const string IDFieldID = "ID";
		public const string BasislisteFieldID = "Basisliste";
		public const string AktionslisteFieldID = "Aktionsliste";
		public const string GueltigVonFieldID = "GueltigVon";
		public const string GueltigBisFieldID = "GueltigBis";
		public const string MemoFieldID = "Memo";
		public const string IstExternFieldID = "IstExtern";
		public const string AktivFieldID = "Aktiv";
		public const string TimestampFieldID = "Timestamp";

		#endregion constants

		#region constructors

		public RabattlistenItem(): base()
		{
		}

		public RabattlistenItem(short mandant,int iD): base()
		{
			Mandant = mandant;
			ID = iD;
		}

		public RabattlistenItem(RabattlistenItem source): base()
		{
			// Clone runs first and ID is then set to 0, so the copy keeps the source's Mandant and
			// other values but not its ID.
			Clone(source);
			ID = 0;
		}


		#endregion constructors

		#region fields

		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		public string Bezeichnung
		{
			get { return GetNullableString(BezeichnungFieldID); }
			set { this[BezeichnungFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BezeichnungValue
		{
			get { return GetString(BezeichnungFieldID); }
		}

		public bool IstAktion
		{
			get { return Convert.ToBoolean(GetInt16(IstAktionFieldID)); }
			// Flags are stored as short: true is written as -1 and false as 0. The getter's
			// Convert.ToBoolean reads any non-zero value as true, so a stored 1 also reads as
			// true.
			set { if(value) this[IstAktionFieldID] = (short)-1; else this[IstAktionFieldID] = (short)0; }
		}

		public int ID
		{
			get { return GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}

		public int? Basisliste
		{
			get { return GetNullableInt32(BasislisteFieldID); }
			set { this[BasislisteFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public int BasislisteValue
		{
			get { return GetInt32(BasislisteFieldID); }
		}

		public int? Aktionsliste
		{
			get { return GetNullableInt32(AktionslisteFieldID); }
			set { this[AktionslisteFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public int AktionslisteValue
		{
			get { return GetInt32(AktionslisteFieldID); }
		}

		public DateTime? GueltigVon
		{
			get { return GetNullableDateTime(GueltigVonFieldID); }
			set { this[GueltigVonFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime GueltigVonValue
		{
			get { return GetDateTime(GueltigVonFieldID); }
		}

		public DateTime? GueltigBis
		{
			get { return GetNullableDateTime(GueltigBisFieldID); }
			set { this[GueltigBisFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime GueltigBisValue
		{
			get { return GetDateTime(GueltigBisFieldID); }
		}

		public string Memo
		{
			get { return GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MemoValue
		{
			get { return GetString(MemoFieldID); }
		}

		public bool IstExtern
		{
			get { return Convert.ToBoolean(GetInt16(IstExternFieldID)); }
			set { if(value) this[IstExternFieldID] = (short)-1; else this[IstExternFieldID] = (short)0; }
		}

		public bool Aktiv
		{
			get { return Convert.ToBoolean(GetInt16(AktivFieldID)); }
			set { if(value) this[AktivFieldID] = (short)-1; else this[AktivFieldID] = (short)0; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}


		public override Type EntityType
		{
			get { return typeof(RabattlistenItem); }
		}


		#endregion fields


		#region child-properties

		[TypeContained(typeof(RabattlistenArtikelItem))]
		public RabattlistenArtikelSet RelatedRabattlistenArtikel
		{
			get 
			{ 
				// The set is cached in Container under this name. Only the first access loads it,
				// sets its Parent to this list and stores it; later accesses return that same
				// instance without fetching again.
				RabattlistenArtikelSet _RelatedRabattlistenArtikel = (RabattlistenArtikelSet)Container.GetChild("RelatedRabattlistenArtikel");
				if (_RelatedRabattlistenArtikel == null)
				{
					_RelatedRabattlistenArtikel = GetRelatedRabattlistenArtikel();
					_RelatedRabattlistenArtikel.Parent = this;
					Container.AddChild("RelatedRabattlistenArtikel",_RelatedRabattlistenArtikel);
				}
				return _RelatedRabattlistenArtikel;
			}
		}
		#endregion child-properties

		#region static create, retrieve and delete methods

		public static RabattlistenItem Create(IEntityAdapter adapter, short mandant,int iD)
		{
			// Only the key fields and the adapter are set here; nothing is read from or written
			// through the adapter.
			RabattlistenItem entity = new RabattlistenItem(mandant,iD);
			entity.Adapter = adapter;
			return entity;
		}

		public static RabattlistenItem Fetch(IEntityAdapter adapter, short mandant,int iD)
		{
			return Fetch(adapter,mandant,iD,false);
		}

		public static RabattlistenItem Fetch(IEntityAdapter adapter, short mandant,int iD, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(IDFieldID, iD);

			return Fetch(adapter,parameters);
		}
		
		public static RabattlistenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{			
			return adapter.Fetch<RabattlistenItem>(@parameters);
		}

		public static bool Delete(IEntityAdapter adapter, short mandant,int iD)
		{
			// An entity carrying only its key is all that TryDelete receives, and the outcome is
			// reduced to IsSucceeded.
			RabattlistenItem entity = new RabattlistenItem(mandant,iD);
			var result = adapter.TryDelete(entity);
			return result.IsSucceeded;
		}

		#endregion


		#region protected and internal methods

		public RabattlistenArtikelSet GetRelatedRabattlistenArtikel()
		{
			// For an item in the New state, an empty set is returned without touching Adapter.
			// Otherwise rows are fetched by this item's Mandant and ID with a committed read.
			if(State == EntityDataState.New)
			{
				return new RabattlistenArtikelSet();
			}
			
			return RabattlistenArtikelSet.FetchByRabattlisten(Adapter,Mandant,ID,false);
		
		}

		#endregion protected and internal methods

		#region constraints

		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// Only RabattlistenArtikelItem children are adjusted; other child types are left
			// unchanged. Copying Mandant and ID into the child's Mandant and ListeID keeps it
			// matching the clauses that FetchByRabattlisten uses. For example, a list with Mandant
			// 1 and ID 42 gives the child Mandant 1 and ListeID 42.
			if(childEntity is RabattlistenArtikelItem)
			{
				((RabattlistenArtikelItem)childEntity).Mandant = Mandant;
				((RabattlistenArtikelItem)childEntity).ListeID = ID;
				return;
			}
		}

		#endregion constraints
	}


}
