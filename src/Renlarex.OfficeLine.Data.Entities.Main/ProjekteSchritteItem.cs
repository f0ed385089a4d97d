/*
 * Represents one ProjekteSchritteItem record keyed by Projektnummer, Mandant and ID. Its other
 * fields are stored in the EntityItem base and reached through the field-ID constants. Most
 * optional fields come in pairs: the main property returns a nullable value, and a hidden ...Value
 * property reads the same field through the non-nullable getter. The item owns a child set of
 * ProjekteSchritteMitarbeiterItem records, which is loaded on first access and cached in
 * Container. UpdateConstrainedData copies this item's key into those children. Create, Fetch and
 * Delete follow the same pattern as the other entity items.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class ProjekteSchritteItem : EntityItem
	{
		/// <summary>
		/// Each name serves both as the indexer key in its property and, for the key fields, as the
		/// clause parameter name in Fetch.
		/// </summary>
		public const string ProjektnummerFieldID = "Projektnummer";
		public const string IDFieldID = "ID";
		public const string MandantFieldID = "Mandant";
		public const string PositionFieldID = "Position";
		public const string PositionExternFieldID = "PositionExtern";
		public const string SchrittFieldID = "Schritt";
		public const string BezeichnungFieldID = "Bezeichnung";
		public const string MitarbeitergruppeFieldID = "Mitarbeitergruppe";
		public const string PlanstundenFieldID = "Planstunden";
		public const string SollstundenFieldID = "Sollstunden";
		public const string StundensatzEKFieldID = "StundensatzEK";
		public const string StundensatzVKFieldID = "StundensatzVK";
		public const string PlanStartTerminFieldID = "PlanStartTermin";
		public const string PlanEndeTerminFieldID = "PlanEndeTermin";
		public const string SollStartTerminFieldID = "SollStartTermin";
		public const string SollEndeTerminFieldID = "SollEndeTermin";
		public const string IstStartTerminFieldID = "IstStartTermin";
		public const string IstEndeTerminFieldID = "IstEndeTermin";
		public const string BerechnungsartFieldID = "Berechnungsart";
		public const string MemoFieldID = "Memo";
		public const string StatusFieldID = "Status";
		public const string IstBebuchbarFieldID = "IstBebuchbar";
		public const string MeilensteinFieldID = "Meilenstein";
		public const string TimestampFieldID = "Timestamp";

		///<summary> Creates a new <b>ProjekteSchritteItem</b> instance.</summary>
		public ProjekteSchritteItem() { }

		///<summary> Creates a new <b>ProjekteSchritteItem</b> instance.</summary>
		public ProjekteSchritteItem(string projektnummer, short mandant, int iD)
		{
			// The parameter order is projektnummer, mandant, iD. Create, Fetch, Delete and Fetch's
			// clause order all use this order.
			this.Projektnummer = projektnummer;
			this.Mandant = mandant;
			this.ID = iD;
		}

		///<summary> Clones a <b>ProjekteSchritteItem</b> instance.</summary>
		public ProjekteSchritteItem(ProjekteSchritteItem source)
		{
			Clone(source);
			// This must come after Clone, because Clone copies ID along with every other field.
			// The copy keeps the source's Projektnummer and Mandant, but its ID is 0.
			this.ID = 0;
		}

		public string Projektnummer
		{
			get { return GetString(ProjektnummerFieldID); }
			set { this[ProjektnummerFieldID] = value; }
		}

		public int ID
		{
			get { return GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}

		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Nullable read. PositionValue below reads the same field through GetInt16 for callers
		/// that need a plain short.
		/// </summary>
		public short? Position
		{
			get { return GetNullableInt16(PositionFieldID); }
			set { this[PositionFieldID] = value; }
		}

		[HiddenForDataBinding][Browsable(false)]
		public Int16 PositionValue { get { return GetInt16(PositionFieldID); } }

		public string PositionExtern
		{
			// PositionExtern and PositionExternValue expose the same field through
			// GetNullableString and GetString respectively.
			get { return GetNullableString(PositionExternFieldID); }
			set { this[PositionExternFieldID] = value; }
		}

		[HiddenForDataBinding][Browsable(false)]
		public string PositionExternValue { get { return GetString(PositionExternFieldID); } }

		public string Schritt
		{
			// Schritt uses GetString directly and has no hidden ...Value twin, unlike Bezeichnung
			// below.
			get { return GetString(SchrittFieldID); }
			set { this[SchrittFieldID] = value; }
		}

		public string Bezeichnung
		{
			get { return GetNullableString(BezeichnungFieldID); }
			set { this[BezeichnungFieldID] = value; }
		}

		[HiddenForDataBinding][Browsable(false)]
		public string BezeichnungValue { get { return GetString(BezeichnungFieldID); } }

		public string Mitarbeitergruppe
		{
			get { return GetNullableString(MitarbeitergruppeFieldID); }
			set { this[MitarbeitergruppeFieldID] = value; }
		}

		[HiddenForDataBinding][Browsable(false)]
		public string MitarbeitergruppeValue { get { return GetString(MitarbeitergruppeFieldID); } }

		/// <summary>
		/// The hours and rate fields share one pattern: a nullable decimal property plus a hidden
		/// ...Value property that reads the field through GetDecimal.
		/// </summary>
		public decimal? Planstunden
		{
			get { return GetNullableDecimal(PlanstundenFieldID); }
			set { this[PlanstundenFieldID] = value; }
		}

		[HiddenForDataBinding][Browsable(false)]
		public Decimal PlanstundenValue { get { return GetDecimal(PlanstundenFieldID); } }

		public decimal? Sollstunden
		{
			get { return GetNullableDecimal(SollstundenFieldID); }
			set { this[SollstundenFieldID] = value; }
		}

		[HiddenForDataBinding][Browsable(false)]
		public Decimal SollstundenValue { get { return GetDecimal(SollstundenFieldID); } }

		public decimal? StundensatzEK
		{
			get { return GetNullableDecimal(StundensatzEKFieldID); }
			set { this[StundensatzEKFieldID] = value; }
		}

		[HiddenForDataBinding][Browsable(false)]
		public Decimal StundensatzEKValue { get { return GetDecimal(StundensatzEKFieldID); } }

		public decimal? StundensatzVK
		{
			get { return GetNullableDecimal(StundensatzVKFieldID); }
			set { this[StundensatzVKFieldID] = value; }
		}

		[HiddenForDataBinding][Browsable(false)]
		public Decimal StundensatzVKValue { get { return GetDecimal(StundensatzVKFieldID); } }

		/// <summary>
		/// The six date fields form Plan, Soll and Ist start and end pairs. Each has a nullable
		/// getter and a hidden ...Value twin that uses GetDateTime.
		/// </summary>
		public DateTime? PlanStartTermin
		{
			get { return GetNullableDateTime(PlanStartTerminFieldID); }
			set { this[PlanStartTerminFieldID] = value; }
		}

		[HiddenForDataBinding][Browsable(false)]
		public DateTime PlanStartTerminValue { get { return GetDateTime(PlanStartTerminFieldID); } }

		public DateTime? PlanEndeTermin
		{
			get { return GetNullableDateTime(PlanEndeTerminFieldID); }
			set { this[PlanEndeTerminFieldID] = value; }
		}

		[HiddenForDataBinding][Browsable(false)]
		public DateTime PlanEndeTerminValue { get { return GetDateTime(PlanEndeTerminFieldID); } }

		public DateTime? SollStartTermin
		{
			get { return GetNullableDateTime(SollStartTerminFieldID); }
			set { this[SollStartTerminFieldID] = value; }
		}

		[HiddenForDataBinding][Browsable(false)]
		public DateTime SollStartTerminValue { get { return GetDateTime(SollStartTerminFieldID); } }

		public DateTime? SollEndeTermin
		{
			get { return GetNullableDateTime(SollEndeTerminFieldID); }
			set { this[SollEndeTerminFieldID] = value; }
		}

		[HiddenForDataBinding][Browsable(false)]
		public DateTime SollEndeTerminValue { get { return GetDateTime(SollEndeTerminFieldID); } }

		public DateTime? IstStartTermin
		{
			get { return GetNullableDateTime(IstStartTerminFieldID); }
			set { this[IstStartTerminFieldID] = value; }
		}

		[HiddenForDataBinding][Browsable(false)]
		public DateTime IstStartTerminValue { get { return GetDateTime(IstStartTerminFieldID); } }

		public DateTime? IstEndeTermin
		{
			get { return GetNullableDateTime(IstEndeTerminFieldID); }
			set { this[IstEndeTerminFieldID] = value; }
		}

		[HiddenForDataBinding][Browsable(false)]
		public DateTime IstEndeTerminValue { get { return GetDateTime(IstEndeTerminFieldID); } }

		/// <summary>
		/// Berechnungsart and Status are plain shorts read through GetInt16, with no nullable form.
		/// </summary>
		public short Berechnungsart
		{
			get { return GetInt16(BerechnungsartFieldID); }
			set { this[BerechnungsartFieldID] = value; }
		}

		public string Memo
		{
			get { return GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}

		[HiddenForDataBinding][Browsable(false)]
		public string MemoValue { get { return GetString(MemoFieldID); } }

		public short Status
		{
			get { return GetInt16(StatusFieldID); }
			set { this[StatusFieldID] = value; }
		}

		public bool IstBebuchbar
		{
			// The field is stored as a short. Convert.ToBoolean turns any non-zero value into
			// true, so a stored 1 also reads as true.
			get { return Convert.ToBoolean(GetInt16(IstBebuchbarFieldID)); }
			set
			{
				// True is written as -1 and false as 0. Example: a field holding 1 reads true, and
				// after setting it to true it holds -1.
				if (value)
					this[IstBebuchbarFieldID] = (short)-1;
				else
					this[IstBebuchbarFieldID] = (short)0;
			}
		}

		public string Meilenstein
		{
			get { return GetNullableString(MeilensteinFieldID); }
			set { this[MeilensteinFieldID] = value; }
		}

		[HiddenForDataBinding][Browsable(false)]
		public string MeilensteinValue { get { return GetString(MeilensteinFieldID); } }

		[HiddenForDataBinding][Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		public override Type EntityType { get { return typeof(ProjekteSchritteItem); } }

		/// <summary>
		/// Loaded lazily and cached in Container under "RelatedProjekteSchritteMitarbeiter". The
		/// first get loads the set, sets its Parent to this item and stores it. Every later get
		/// returns that same cached set, so changing this item's key fields afterwards does not
		/// reload it.
		/// </summary>
		[TypeContained(typeof(ProjekteSchritteMitarbeiterItem))]
		public ProjekteSchritteMitarbeiterSet RelatedProjekteSchritteMitarbeiter
		{
			get
			{
				ProjekteSchritteMitarbeiterSet set = (ProjekteSchritteMitarbeiterSet)Container.GetChild("RelatedProjekteSchritteMitarbeiter");
				if (set == null)
				{
					set = GetRelatedProjekteSchritteMitarbeiter();
					// Parent is set before the set is stored, so any set cached here points back
					// to this item.
					set.Parent = this;
					Container.AddChild("RelatedProjekteSchritteMitarbeiter", set);
				}
				return set;
			}
		}

		public static ProjekteSchritteItem Create(
			IEntityAdapter adapter,
			string projektnummer,
			short mandant,
			int iD)
		{
			// The constructor sets the three key fields and the initializer then sets Adapter. No
			// query is run.
			return new ProjekteSchritteItem(projektnummer, mandant, iD)
			{
				Adapter = adapter
			};
		}

		public static ProjekteSchritteItem Fetch(
			IEntityAdapter adapter,
			string projektnummer,
			short mandant,
			int iD)
		{
			return Fetch(adapter, projektnummer, mandant, iD, false);
		}

		public static ProjekteSchritteItem Fetch(
			IEntityAdapter adapter,
			string projektnummer,
			short mandant,
			int iD,
			bool uncommittedSnapshot)
		{
			// Clause parameters follow the key order Projektnummer, Mandant, ID and use the same
			// field-ID names as the properties.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ProjektnummerFieldID, projektnummer);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(IDFieldID, iD);
			return Fetch(adapter, parameters);
		}

		public static ProjekteSchritteItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ProjekteSchritteItem>(parameters);
		}

		public static bool Delete(
			IEntityAdapter adapter,
			string projektnummer,
			short mandant,
			int iD)
		{
			// Builds a key-only item with no Timestamp and returns only whether TryDelete
			// succeeded.
			ProjekteSchritteItem item = new ProjekteSchritteItem(projektnummer, mandant, iD);
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Unlike the RelatedProjekteSchritteMitarbeiter property, this method does not cache
		/// anything: each call builds or fetches a fresh set.
		/// </summary>
		public ProjekteSchritteMitarbeiterSet GetRelatedProjekteSchritteMitarbeiter()
		{
			// A New item gets an empty set, and no adapter call is made.
			if (State == EntityDataState.New)
				return new ProjekteSchritteMitarbeiterSet();
			// Fetches the children whose Projektnummer, Mandant and SchrittID equal this item's
			// Projektnummer, Mandant and ID, with uncommittedSnapshot false.
			return ProjekteSchritteMitarbeiterSet.Fetch(Adapter, Projektnummer, Mandant, ID, false);
		}

		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// Only ProjekteSchritteMitarbeiterItem children are changed, and any other entity
			// passed in is left untouched. This item's ID goes into the child's SchrittID.
			// Example: for step ID 5, the child ends with SchrittID 5 and this item's
			// Projektnummer and Mandant.
			if (childEntity is ProjekteSchritteMitarbeiterItem)
			{
				((ProjekteSchritteMitarbeiterItem)childEntity).Projektnummer = Projektnummer;
				((ProjekteSchritteMitarbeiterItem)childEntity).Mandant = Mandant;
				((ProjekteSchritteMitarbeiterItem)childEntity).SchrittID = ID;
			}
		}
	}
}
