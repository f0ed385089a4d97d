using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
using EF = System.String;
using EI = Renlarex.OfficeLine.Data.IEntityItem;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main
{

/// <summary cref="VariantenAuspraegungenSet" />
/// <remarks>Strongly typed version of <see cref="EntitySet{T}"/> for DataItems of type <see cref="VariantenAuspraegungenItem"></see></remarks>
[Serializable]
public class VariantenAuspraegungenSet : EntitySet<VariantenAuspraegungenItem>
{
	/// <summary />
	public VariantenAuspraegungenSet() {}
	/// <remarks>Overridden to return <see cref="VariantenAuspraegungenItem"/>.</remarks>
	public override Type EntityType { get { return typeof(VariantenAuspraegungenItem); } }

	/// <summary>
	/// Retrieves (Fetch) all VariantenAuspraegungenItems for a specific mandant.
	/// </summary>
	/// <param name="adapter"><see cref="IEntityAdapter" /> object for accessing the data model.</param>
	/// <param name="mandant"></param>
	/// <returns>A new <see cref="VariantenAuspraegungenSet" /> instance.</returns>
	public static VariantenAuspraegungenSet Fetch(IEntityAdapter adapter, Int16 mandant)
	{
		// The short overload always passes false for uncommittedSnapshot.
		return Fetch(adapter, mandant, false);
	}

	/// <summary>
	/// Retrieves (Fetch) all VariantenAuspraegungenItem for a specific mandant.
	/// </summary>
	/// <param name="adapter"><see cref="IEntityAdapter" /> object for accessing the data model.</param>
	/// <param name="mandant"></param>
	/// <param name="uncommittedSnapshot"><see cref="QueryParameterList.UncommittedSnapshot"/></param>
	/// <returns>A new <see cref="VariantenAuspraegungenSet" /> instance.</returns>
	public static VariantenAuspraegungenSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList();
		parameters.UncommittedSnapshot = uncommittedSnapshot;
		// "Mandant" is a literal here, not MandantFieldID. It must match the field name used by
		// the item class, or the filter will not apply to the intended field.
		parameters.AddClauseParameter("Mandant", mandant);
		return Fetch(adapter, parameters);
	}

	/// <summary>
	/// Retrieves (Fetch) all VariantenAuspraegungenItem for a QueryParameterList.
	/// </summary>
	/// <param name="adapter"><see cref="IEntityAdapter" /> object for accessing the data model.</param>
	/// <param name="parameters"><see cref="QueryParameterList" />.</param>
	/// <returns>A new strongly typed <see cref="VariantenAuspraegungenSet" /> instance.</returns>
	public static VariantenAuspraegungenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	{
		// The parameter list is passed to the adapter unchanged, so any clause a caller adds is
		// applied as given.
		return (VariantenAuspraegungenSet) adapter.Fetch<VariantenAuspraegungenSet>(parameters);
	}

	/// <summary>
	/// FindItem is an instance method: it calls FindFirst on this set rather than loading from the
	/// database. It matches on both key fields, AuspraegungID and Mandant.
	/// </summary>
	public VariantenAuspraegungenItem FindItem(Int32 auspraegungID, Int16 mandant)
	{
		PredicatePropertyCollection props = new PredicatePropertyCollection();
		props.AddEquals("AuspraegungID", auspraegungID);
		props.AddEquals("Mandant", mandant);
		return FindFirst(props);
	}

	/// <summary>
	/// This overload loads all characteristic values of one variant for one client. The parent
	/// variant uses it to fill its child set.
	/// </summary>
	public static VariantenAuspraegungenSet Fetch(IEntityAdapter adapter, EF variante, Int16 mandant, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList();
		parameters.UncommittedSnapshot = uncommittedSnapshot;
		parameters.AddClauseParameter("Variante", variante);
		parameters.AddClauseParameter("Mandant", mandant);
		return Fetch(adapter, parameters);
	}
}

/// <summary cref="VariantenAuspraegungenTexteItem" />
/// <remarks>Strongly typed version of <see cref="EntityItem"></see>.</remarks>
[Serializable]
public class VariantenAuspraegungenTexteItem : Renlarex.OfficeLine.Data.EntityItem
{
	#region Field handling.

	public const string AuspraegungIDFieldID = "AuspraegungID";
	public const string MandantFieldID = "Mandant";
	public const string SpracheFieldID = "Sprache";
	public const string Auspraegung1FieldID = "Auspraegung1";
	public const string Auspraegung2FieldID = "Auspraegung2";
	public const string TimestampFieldID = "Timestamp";




	#endregion

	#region Construction handling.
	/// <summary />
	public VariantenAuspraegungenTexteItem() {}

	/// <summary>
	/// Construction with values for the (primary) identifier fields;
	/// </summary>
	/// <param name="auspraegungID"></param>
	/// <param name="mandant"></param>
	/// <param name="sprache"></param>
	public VariantenAuspraegungenTexteItem(Int32 auspraegungID, Int16 mandant, EF sprache)
	{
		// The key constructor sets only the three key fields; all other fields stay unset.
		this.AuspraegungID = auspraegungID;
		this.Mandant = mandant;
		this.Sprache = sprache;
	}

	/// <summary>
	/// Construction from an existing VariantenAuspraegungenTexte object.
	/// </summary>
	/// <param name="source">source object to replicate.</param>
	public VariantenAuspraegungenTexteItem(VariantenAuspraegungenTexteItem source)
	{
		// This constructor copies the source through Clone instead of setting each field by hand.
		this.Clone(source);
	}


	#endregion

	#region Field properties/getters/setters



	/// <summary>
	/// Gets or sets the AuspraegungID (PRIMARY).
	/// </summary>
	public Int32 AuspraegungID
	{
		get { return GetInt32(AuspraegungIDFieldID); }
		set { this[AuspraegungIDFieldID] = value; }
	}

	/// <summary>
	/// Gets or sets the Mandant (PRIMARY).
	/// </summary>
	public Int16 Mandant
	{
		get { return GetInt16(MandantFieldID); }
		set { this[MandantFieldID] = value; }
	}

	/// <summary>
	/// Gets or sets the Sprache (PRIMARY).
	/// </summary>
	public EF Sprache
	{
		get { return GetString(SpracheFieldID); }
		set { this[SpracheFieldID] = value; }
	}

	/// <summary>
	/// Gets or sets the Auspraegung1.
	/// </summary>
	public EF Auspraegung1
	{
		// Auspraegung1 returns the nullable read of the field. Auspraegung1Value below returns the
		// plain GetString read, for callers that want a string and do not deal with null
		// themselves.
		get { return GetNullableString(Auspraegung1FieldID); }
		set { this[Auspraegung1FieldID] = value; }
	}
		[HiddenForDataBinding]
		[Browsable(false)]
		public EF Auspraegung1Value
		{
			// This getter is hidden from binding and from the designer, so UI binding sees only
			// the nullable property above.
			get { return GetString(Auspraegung1FieldID); }
		}

	/// <summary>
	/// Gets or sets the Auspraegung2.
	/// </summary>
	public EF Auspraegung2
	{
		get { return GetNullableString(Auspraegung2FieldID); }
		set { this[Auspraegung2FieldID] = value; }
	}
		[HiddenForDataBinding]
		[Browsable(false)]
		public EF Auspraegung2Value
		{
			get { return GetString(Auspraegung2FieldID); }
		}

	[HiddenForDataBinding]
	[Browsable(false)]
	public byte[] Timestamp
	{
		// Timestamp is kept as raw bytes and is hidden from data binding and the designer. It
		// belongs to the row and is not meant for editing in the UI.
		get { return GetBytes(TimestampFieldID); }
		set { this[TimestampFieldID] = value; }
	}

	#endregion

	#region Item properties/getters/setters.

	public override Type EntityType { get { return typeof(VariantenAuspraegungenTexteItem); } }


	#endregion

	#region Data management/access handling (Create/Fetch/Update/Delete)

	/// <summary>
	/// Create a new VariantenAuspraegungenTexteItem using the specified <see cref="IEntityAdapter"/>
	/// without loading it from the database.
	/// </summary>
	/// <param name="adapter">The <see cref="IEntityAdapter"/> to use for this entity.</param>
	/// <param name="auspraegungID"></param>
	/// <param name="mandant"></param>
	/// <param name="sprache"></param>
	/// <returns>Newly created VariantenAuspraegungenTexteItem item.</returns>
	public static VariantenAuspraegungenTexteItem Create(IEntityAdapter adapter, Int32 auspraegungID, Int16 mandant, EF sprache)
	{
		// Create only builds the item in memory and attaches the adapter. Nothing is loaded or
		// stored here.
		var entity = new VariantenAuspraegungenTexteItem(auspraegungID, mandant, sprache);
		entity.Adapter = adapter;
		return entity;
	}


	/// <summary>
	/// Loads a VariantenAuspraegungenTexteItem using the specified <see cref="IEntityAdapter"/> using
	/// the provided identifier values.
	/// </summary>
	/// <param name="adapter">The <see cref="IEntityAdapter"/> used.</param>
	/// <param name="auspraegungID"></param>
	/// <param name="mandant"></param>
	/// <param name="sprache"></param>
	/// <returns>The loaded item.</returns>
	public static VariantenAuspraegungenTexteItem Fetch(IEntityAdapter adapter, Int32 auspraegungID, Int16 mandant, EF sprache)
	{
		// The short overload passes false for uncommittedSnapshot.
		return Fetch(adapter, auspraegungID, mandant, sprache, false);
	}

	/// <summary>
	///  Loads a VariantenAuspraegungenTexteItem using the specified <see cref="IEntityAdapter"/> using
	/// the provided parameters.
	/// </summary>
	/// <param name="adapter">The <see cref="IEntityAdapter"/> used.</param>
	/// <param name="auspraegungID"></param>
	/// <param name="mandant"></param>
	/// <param name="sprache"></param>
	/// <param name="uncommittedSnapshot"><see cref="QueryParameterList.UncommittedSnapshot"/></param>
	/// <returns>The loaded item.</returns>
	public static VariantenAuspraegungenTexteItem Fetch(IEntityAdapter adapter, Int32 auspraegungID, Int16 mandant, EF sprache, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList();
		parameters.UncommittedSnapshot = uncommittedSnapshot;
		// The three key fields together identify one text row: one characteristic value in one
		// language for one client.
		parameters.AddClauseParameter(AuspraegungIDFieldID, auspraegungID);
		parameters.AddClauseParameter(MandantFieldID, mandant);
		parameters.AddClauseParameter(SpracheFieldID, sprache);
		return Fetch(adapter, parameters);
	}


	/// <summary>
	/// Retrieves a specific VariantenAuspraegungenTexte object taken the type-specified parameters.
	/// </summary>
	/// <param name="adapter">The adapter to use for retrieving the item.</param>
	/// <param name="parameters"></param>
	/// <returns></returns>
	public static VariantenAuspraegungenTexteItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	{
		// The parameters go to the adapter unchanged. The result is cast to the item type.
		return (VariantenAuspraegungenTexteItem)adapter.Fetch<VariantenAuspraegungenTexteItem>(parameters);
	}


	public static bool Delete(IEntityAdapter adapter, Int32 auspraegungID, Int16 mandant, EF sprache)
	{
		VariantenAuspraegungenTexteItem entity = new VariantenAuspraegungenTexteItem(auspraegungID, mandant, sprache);
		// Delete builds an item that carries only the key fields and hands it to the adapter. It
		// returns false rather than throwing when the adapter reports that the delete did not
		// succeed. The Timestamp is never set on this item.
		return adapter.TryDelete(entity).IsSucceeded;
	}

	#endregion

	#region Container-constraint handling. Modify as needed/desired.
	/// <summary>
	/// Updates any data on the provided item to match 'this instances' values that might
	/// violate any value constraints create by container/parent relations. Modify as needed.
	/// </summary>
	/// <param name="childEntity"></param>
	protected override void UpdateConstrainedData(EI childEntity)
	{
	}
	#endregion
}

/// <summary cref="VariantenAuspraegungenTexteSet" />
/// <remarks>Strongly typed version of <see cref="EntitySet{T}"/> for DataItems of type <see cref="VariantenAuspraegungenTexteItem"></see></remarks>
[Serializable]
public class VariantenAuspraegungenTexteSet : EntitySet<VariantenAuspraegungenTexteItem>
{
	/// <summary />
	public VariantenAuspraegungenTexteSet() {}
	/// <remarks>Overridden to return <see cref="VariantenAuspraegungenTexteItem"/>.</remarks>
	public override Type EntityType { get { return typeof(VariantenAuspraegungenTexteItem); } }

	/// <summary>
	/// Retrieves (Fetch) all VariantenAuspraegungenTexteItems for a specific mandant.
	/// </summary>
	/// <param name="adapter"><see cref="IEntityAdapter" /> object for accessing the data model.</param>
	/// <param name="mandant"></param>
	/// <returns>A new <see cref="VariantenAuspraegungenTexteSet" /> instance.</returns>
	public static VariantenAuspraegungenTexteSet Fetch(IEntityAdapter adapter, Int16 mandant)
	{
		return Fetch(adapter, mandant, false);
	}

	/// <summary>
	/// Retrieves (Fetch) all VariantenAuspraegungenTexteItem for a specific mandant.
	/// </summary>
	/// <param name="adapter"><see cref="IEntityAdapter" /> object for accessing the data model.</param>
	/// <param name="mandant"></param>
	/// <param name="uncommittedSnapshot"><see cref="QueryParameterList.UncommittedSnapshot"/></param>
	/// <returns>A new <see cref="VariantenAuspraegungenTexteSet" /> instance.</returns>
	public static VariantenAuspraegungenTexteSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList();
		parameters.UncommittedSnapshot = uncommittedSnapshot;
		parameters.AddClauseParameter("Mandant", mandant);
		return Fetch(adapter, parameters);
	}

	/// <summary>
	/// Retrieves (Fetch) all VariantenAuspraegungenTexteItem for a QueryParameterList.
	/// </summary>
	/// <param name="adapter"><see cref="IEntityAdapter" /> object for accessing the data model.</param>
	/// <param name="parameters"><see cref="QueryParameterList" />.</param>
	/// <returns>A new strongly typed <see cref="VariantenAuspraegungenTexteSet" /> instance.</returns>
	public static VariantenAuspraegungenTexteSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	{
		return (VariantenAuspraegungenTexteSet) adapter.Fetch<VariantenAuspraegungenTexteSet>(parameters);
	}

	/// <summary>
	/// FindItem calls FindFirst on this set and matches all three key fields, including Sprache.
	/// </summary>
	public VariantenAuspraegungenTexteItem FindItem(Int32 auspraegungID, Int16 mandant, EF sprache)
	{
		PredicatePropertyCollection props = new PredicatePropertyCollection();
		props.AddEquals("AuspraegungID", auspraegungID);
		props.AddEquals("Mandant", mandant);
		props.AddEquals("Sprache", sprache);
		return FindFirst(props);
	}

	/// <summary>
	/// This overload loads all language texts for one characteristic value and client.
	/// </summary>
	public static VariantenAuspraegungenTexteSet Fetch(IEntityAdapter adapter, Int32 auspraegungID, Int16 mandant, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList();
		parameters.UncommittedSnapshot = uncommittedSnapshot;
		parameters.AddClauseParameter("AuspraegungID", auspraegungID);
		parameters.AddClauseParameter("Mandant", mandant);
		return Fetch(adapter, parameters);
	}
}


/// <summary cref="VariantenItem" />
/// <remarks>Strongly typed version of <see cref="EntityItem"></see>.</remarks>
[Serializable]
public class VariantenItem : Renlarex.OfficeLine.Data.EntityItem
{
	#region Field handling.

	public const string VarianteFieldID = "Variante";
	public const string MandantFieldID = "Mandant";
	public const string BezeichnungFieldID = "Bezeichnung";
	public const string AuspraegungenFieldID = "Auspraegungen";
	public const string BezAuspraegung1FieldID = "BezAuspraegung1";
	public const string BezAuspraegung2FieldID = "BezAuspraegung2";
	public const string AktivFieldID = "Aktiv";
	public const string WSIstGeaendertFieldID = "WSIstGeaendert";
	public const string WSGuidVariantenvorlageFieldID = "WSGuidVariantenvorlage";
	public const string WSGuidAuspraegung1FieldID = "WSGuidAuspraegung1";
	public const string WSGuidAuspraegung2FieldID = "WSGuidAuspraegung2";
	public const string TimestampFieldID = "Timestamp";








	#endregion

	#region Construction handling.
	/// <summary />
	public VariantenItem() {}

	/// <summary>
	/// Construction with values for the (primary) identifier fields;
	/// </summary>
	/// <param name="variante"></param>
	/// <param name="mandant"></param>
	public VariantenItem(EF variante, Int16 mandant)
	{
		// The key constructor sets only Variante and Mandant.
		this.Variante = variante;
		this.Mandant = mandant;
	}

	/// <summary>
	/// Construction from an existing Variantens object.
	/// </summary>
	/// <param name="source">source object to replicate.</param>
	public VariantenItem(VariantenItem source)
	{
		this.Clone(source);
	}


	#endregion

	#region Field properties/getters/setters



	/// <summary>
	/// Gets or sets the Variante (PRIMARY).
	/// </summary>
	public EF Variante
	{
		get { return GetString(VarianteFieldID); }
		set { this[VarianteFieldID] = value; }
	}

	/// <summary>
	/// Gets or sets the Mandant (PRIMARY).
	/// </summary>
	public Int16 Mandant
	{
		get { return GetInt16(MandantFieldID); }
		set { this[MandantFieldID] = value; }
	}

	/// <summary>
	/// Gets or sets the Bezeichnung.
	/// </summary>
	public EF Bezeichnung
	{
		get { return GetNullableString(BezeichnungFieldID); }
		set { this[BezeichnungFieldID] = value; }
	}
		[HiddenForDataBinding]
		[Browsable(false)]
		public EF BezeichnungValue
		{
			get { return GetString(BezeichnungFieldID); }
		}

	/// <summary>
	/// Gets or sets the Auspraegungen.
	/// </summary>
	public Int16? Auspraegungen
	{
		// Auspraegungen is nullable. AuspraegungenValue below reads the same field as a plain
		// Int16, for use where a number is required.
		get { return GetNullableInt16(AuspraegungenFieldID); }
		set { this[AuspraegungenFieldID] = value; }
	}
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 AuspraegungenValue
		{
			get { return GetInt16(AuspraegungenFieldID); }
		}

	/// <summary>
	/// Gets or sets the BezAuspraegung1.
	/// </summary>
	public EF BezAuspraegung1
	{
		get { return GetNullableString(BezAuspraegung1FieldID); }
		set { this[BezAuspraegung1FieldID] = value; }
	}
		[HiddenForDataBinding]
		[Browsable(false)]
		public EF BezAuspraegung1Value
		{
			get { return GetString(BezAuspraegung1FieldID); }
		}

	/// <summary>
	/// Gets or sets the BezAuspraegung2.
	/// </summary>
	public EF BezAuspraegung2
	{
		get { return GetNullableString(BezAuspraegung2FieldID); }
		set { this[BezAuspraegung2FieldID] = value; }
	}
		[HiddenForDataBinding]
		[Browsable(false)]
		public EF BezAuspraegung2Value
		{
			get { return GetString(BezAuspraegung2FieldID); }
		}

	/// <summary>
	/// Gets or sets the Aktiv.
	/// </summary>
	public bool Aktiv
	{
		// Aktiv is stored as an Int16: the setter writes -1 for true and 0 for false.
		// Convert.ToBoolean treats any non-zero value as true, so a stored 1 also reads as true.
		// Only 0 reads as false.
		get { return Convert.ToBoolean(GetInt16(AktivFieldID)); }
		set
		{
			if(value)
				this[AktivFieldID] = (Int16)(-1);
			else
				this[AktivFieldID] = (Int16)0;
		}
	}

	/// <summary>
	/// Gets or sets the WSIstGeaendert.
	/// </summary>
	public bool WSIstGeaendert
	{
		// WSIstGeaendert uses the same Int16 flag encoding as Aktiv: -1 for true, 0 for false. Any
		// non-zero stored value reads back as true.
		get { return Convert.ToBoolean(GetInt16(WSIstGeaendertFieldID)); }
		set
		{
			if(value)
				this[WSIstGeaendertFieldID] = (Int16)(-1);
			else
				this[WSIstGeaendertFieldID] = (Int16)0;
		}
	}

	/// <summary>
	/// Gets or sets the WSGuidVariantenvorlage.
	/// </summary>
	public EF WSGuidVariantenvorlage
	{
		get { return GetNullableString(WSGuidVariantenvorlageFieldID); }
		set { this[WSGuidVariantenvorlageFieldID] = value; }
	}
		[HiddenForDataBinding]
		[Browsable(false)]
		public EF WSGuidVariantenvorlageValue
		{
			get { return GetString(WSGuidVariantenvorlageFieldID); }
		}

	/// <summary>
	/// Gets or sets the WSGuidAuspraegung1.
	/// </summary>
	public EF WSGuidAuspraegung1
	{
		get { return GetNullableString(WSGuidAuspraegung1FieldID); }
		set { this[WSGuidAuspraegung1FieldID] = value; }
	}
		[HiddenForDataBinding]
		[Browsable(false)]
		public EF WSGuidAuspraegung1Value
		{
			get { return GetString(WSGuidAuspraegung1FieldID); }
		}

	/// <summary>
	/// Gets or sets the WSGuidAuspraegung2.
	/// </summary>
	public EF WSGuidAuspraegung2
	{
		get { return GetNullableString(WSGuidAuspraegung2FieldID); }
		set { this[WSGuidAuspraegung2FieldID] = value; }
	}
		[HiddenForDataBinding]
		[Browsable(false)]
		public EF WSGuidAuspraegung2Value
		{
			get { return GetString(WSGuidAuspraegung2FieldID); }
		}

	[HiddenForDataBinding]
	[Browsable(false)]
	public byte[] Timestamp
	{
		get { return GetBytes(TimestampFieldID); }
		set { this[TimestampFieldID] = value; }
	}

	#endregion

	#region Item properties/getters/setters.

	public override Type EntityType { get { return typeof(VariantenItem); } }
	/// <remarks>Use <see cref="GetRelatedVariantenAuspraegungen"/> to retrieve.</remarks>
	[TypeContained(typeof(VariantenAuspraegungenItem))]
	public VariantenAuspraegungenSet RelatedVariantenAuspraegungen
	{
		get
		{
			// The child set is built once and cached in the container under this key. Later reads
			// return the cached set and do not query again, so rows changed in the database
			// afterwards are not seen through this property.
			VariantenAuspraegungenSet related = (VariantenAuspraegungenSet)Container.GetChild("RelatedVariantenAuspraegungen");
			if(related==null)
			{
				// For an item in the New state this yields an empty set without a query. Otherwise
				// it loads the rows that match this item's Variante and Mandant.
				related = GetRelatedVariantenAuspraegungen();
				// The set's Parent is set before the set is registered. This lets items added to
				// it later be passed through UpdateConstrainedData, which keeps their key fields
				// in line with this item.
				related.Parent = this;
				Container.AddChild("RelatedVariantenAuspraegungen", related);
			}
			return related;
		}
	}
	/// <remarks>Use <see cref="GetRelatedVariantenTexte"/> to retrieve.</remarks>
	[TypeContained(typeof(VariantenTexteItem))]
	public VariantenTexteSet RelatedVariantenTexte
	{
		get
		{
			// The key "RelatedVariantenTexte" must stay distinct from
			// "RelatedVariantenAuspraegungen". Both sets share the same container, and a clash
			// would make the cast fail at runtime.
			VariantenTexteSet related = (VariantenTexteSet)Container.GetChild("RelatedVariantenTexte");
			if(related==null)
			{
				related = GetRelatedVariantenTexte();
				related.Parent = this;
				Container.AddChild("RelatedVariantenTexte", related);
			}
			return related;
		}
	}

	#endregion

	#region Data management/access handling (Create/Fetch/Update/Delete)

	/// <summary>
	/// Create a new VariantenItem using the specified <see cref="IEntityAdapter"/>
	/// without loading it from the database.
	/// </summary>
	/// <param name="adapter">The <see cref="IEntityAdapter"/> to use for this entity.</param>
	/// <param name="variante"></param>
	/// <param name="mandant"></param>
	/// <returns>Newly created Variantens item.</returns>
	public static VariantenItem Create(IEntityAdapter adapter, EF variante, Int16 mandant)
	{
		// Create builds the item in memory and attaches the adapter; it does not touch the
		// database.
		var entity = new VariantenItem(variante, mandant);
		entity.Adapter = adapter;
		return entity;
	}


	/// <summary>
	/// Loads a VariantenItem using the specified <see cref="IEntityAdapter"/> using
	/// the provided identifier values.
	/// </summary>
	/// <param name="adapter">The <see cref="IEntityAdapter"/> used.</param>
	/// <param name="variante"></param>
	/// <param name="mandant"></param>
	/// <returns>The loaded item.</returns>
	public static VariantenItem Fetch(IEntityAdapter adapter, EF variante, Int16 mandant)
	{
		// The short overload passes false for uncommittedSnapshot.
		return Fetch(adapter, variante, mandant, false);
	}

	/// <summary>
	///  Loads a VariantenItem using the specified <see cref="IEntityAdapter"/> using
	/// the provided parameters.
	/// </summary>
	/// <param name="adapter">The <see cref="IEntityAdapter"/> used.</param>
	/// <param name="variante"></param>
	/// <param name="mandant"></param>
	/// <param name="uncommittedSnapshot"><see cref="QueryParameterList.UncommittedSnapshot"/></param>
	/// <returns>The loaded item.</returns>
	public static VariantenItem Fetch(IEntityAdapter adapter, EF variante, Int16 mandant, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList();
		parameters.UncommittedSnapshot = uncommittedSnapshot;
		// The field ID constants are used here, so they must match the names the adapter expects.
		parameters.AddClauseParameter(VarianteFieldID, variante);
		parameters.AddClauseParameter(MandantFieldID, mandant);
		return Fetch(adapter, parameters);
	}


	/// <summary>
	/// Retrieves a specific Variantens object taken the type-specified parameters.
	/// </summary>
	/// <param name="adapter">The adapter to use for retrieving the item.</param>
	/// <param name="parameters"></param>
	/// <returns></returns>
	public static VariantenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	{
		return (VariantenItem)adapter.Fetch<VariantenItem>(parameters);
	}


	public static bool Delete(IEntityAdapter adapter, EF variante, Int16 mandant)
	{
		VariantenItem entity = new VariantenItem(variante, mandant);
		// Only Variante and Mandant are set on the item passed to TryDelete. The result is the
		// adapter's success flag, so a failed delete shows up as false.
		return adapter.TryDelete(entity).IsSucceeded;
	}

	/// <summary>
	/// Retrieves a new VariantenAuspraegungenSet with any relations for the this instance.
	/// </summary>
	/// <remarks>
	/// This method is generally used when initializing child containers and should not
	/// be used when instance has not been created already. Use this method if for
	/// any reason you need access to related-entity query methods that are not already
	/// exposed as childsets.
	/// </remarks>
	/// <returns>A new VariantenAuspraegungenSet instance.</returns>
	public VariantenAuspraegungenSet GetRelatedVariantenAuspraegungen()
	{
		// A New item has no stored rows yet, so no query is issued and an empty set is returned.
		// This also avoids a query built from key values that may still be unset.
		if (State == EntityDataState.New)
			return new VariantenAuspraegungenSet();

		// The child rows are found by the parent's key pair Variante and Mandant. The values are
		// read at the time of the call, so a key changed later does not reload the set.
		return VariantenAuspraegungenSet.Fetch(Adapter, this.Variante, this.Mandant, false);
	}

	/// <summary>
	/// Retrieves a new VariantenTexteSet with any relations for the this instance.
	/// </summary>
	/// <remarks>
	/// This method is generally used when initializing child containers and should not
	/// be used when instance has not been created already. Use this method if for
	/// any reason you need access to related-entity query methods that are not already
	/// exposed as childsets.
	/// </remarks>
	/// <returns>A new VariantenTexteSet instance.</returns>
	public VariantenTexteSet GetRelatedVariantenTexte()
	{
		// Same rule as for the characteristic values: a New item gets an empty set and no query.
		if (State == EntityDataState.New)
			return new VariantenTexteSet();

		return VariantenTexteSet.Fetch(Adapter, this.Variante, this.Mandant, false);
	}

	#endregion

	#region Container-constraint handling. Modify as needed/desired.
	/// <summary>
	/// Updates any data on the provided item to match 'this instances' values that might
	/// violate any value constraints create by container/parent relations. Modify as needed.
	/// </summary>
	/// <param name="childEntity"></param>
	protected override void UpdateConstrainedData(EI childEntity)
	{
		// Child items take over the parent's Variante and Mandant. This keeps a child from
		// pointing at another variant or client than the item that holds it. Any other key field
		// of the child, such as Sprache, is left as is.
		if (childEntity is VariantenAuspraegungenItem)
		{
			((VariantenAuspraegungenItem)childEntity).Variante = this.Variante;
			((VariantenAuspraegungenItem)childEntity).Mandant = this.Mandant;
		}
		// Texts are tied to the variant by the same two fields. Sprache stays the child's own, so
		// one variant can hold one text row per language.
		if (childEntity is VariantenTexteItem)
		{
			((VariantenTexteItem)childEntity).Variante = this.Variante;
			((VariantenTexteItem)childEntity).Mandant = this.Mandant;
		}
	}
	#endregion
}

/// <summary cref="VariantenSet" />
/// <remarks>Strongly typed version of <see cref="EntitySet{T}"/> for DataItems of type <see cref="VariantenItem"></see></remarks>
[Serializable]
public class VariantenSet : EntitySet<VariantenItem>
{
	/// <summary />
	public VariantenSet() {}
	/// <remarks>Overridden to return <see cref="VariantenItem"/>.</remarks>
	public override Type EntityType { get { return typeof(VariantenItem); } }

	/// <summary>
	/// Retrieves (Fetch) all VariantenItems for a specific mandant.
	/// </summary>
	/// <param name="adapter"><see cref="IEntityAdapter" /> object for accessing the data model.</param>
	/// <param name="mandant"></param>
	/// <returns>A new <see cref="VariantenSet" /> instance.</returns>
	public static VariantenSet Fetch(IEntityAdapter adapter, Int16 mandant)
	{
		return Fetch(adapter, mandant, false);
	}

	/// <summary>
	/// Retrieves (Fetch) all VariantenItem for a specific mandant.
	/// </summary>
	/// <param name="adapter"><see cref="IEntityAdapter" /> object for accessing the data model.</param>
	/// <param name="mandant"></param>
	/// <param name="uncommittedSnapshot"><see cref="QueryParameterList.UncommittedSnapshot"/></param>
	/// <returns>A new <see cref="VariantenSet" /> instance.</returns>
	public static VariantenSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList();
		parameters.UncommittedSnapshot = uncommittedSnapshot;
		parameters.AddClauseParameter("Mandant", mandant);
		return Fetch(adapter, parameters);
	}

	/// <summary>
	/// Retrieves (Fetch) all VariantenItem for a QueryParameterList.
	/// </summary>
	/// <param name="adapter"><see cref="IEntityAdapter" /> object for accessing the data model.</param>
	/// <param name="parameters"><see cref="QueryParameterList" />.</param>
	/// <returns>A new strongly typed <see cref="VariantenSet" /> instance.</returns>
	public static VariantenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	{
		return (VariantenSet) adapter.Fetch<VariantenSet>(parameters);
	}

	/// <summary>
	/// FindItem calls FindFirst on this set and matches on Variante and Mandant.
	/// </summary>
	public VariantenItem FindItem(EF variante, Int16 mandant)
	{
		PredicatePropertyCollection props = new PredicatePropertyCollection();
		props.AddEquals("Variante", variante);
		props.AddEquals("Mandant", mandant);
		return FindFirst(props);
	}
}


/// <summary cref="VariantenTexteItem" />
/// <remarks>Strongly typed version of <see cref="EntityItem"></see>.</remarks>
[Serializable]
public class VariantenTexteItem : Renlarex.OfficeLine.Data.EntityItem
{
	#region Field handling.

	public const string VarianteFieldID = "Variante";
	public const string MandantFieldID = "Mandant";
	public const string SpracheFieldID = "Sprache";
	public const string BezAuspraegung1FieldID = "BezAuspraegung1";
	public const string BezAuspraegung2FieldID = "BezAuspraegung2";
	public const string TimestampFieldID = "Timestamp";




	#endregion

	#region Construction handling.
	/// <summary />
	public VariantenTexteItem() {}

	/// <summary>
	/// Construction with values for the (primary) identifier fields;
	/// </summary>
	/// <param name="variante"></param>
	/// <param name="mandant"></param>
	/// <param name="sprache"></param>
	public VariantenTexteItem(EF variante, Int16 mandant, EF sprache)
	{
		// The key constructor sets Variante, Mandant and Sprache, which together form the key.
		this.Variante = variante;
		this.Mandant = mandant;
		this.Sprache = sprache;
	}

	/// <summary>
	/// Construction from an existing VariantenTexte object.
	/// </summary>
	/// <param name="source">source object to replicate.</param>
	public VariantenTexteItem(VariantenTexteItem source)
	{
		this.Clone(source);
	}


	#endregion

	#region Field properties/getters/setters



	/// <summary>
	/// Gets or sets the Variante (PRIMARY).
	/// </summary>
	public EF Variante
	{
		get { return GetString(VarianteFieldID); }
		set { this[VarianteFieldID] = value; }
	}

	/// <summary>
	/// Gets or sets the Mandant (PRIMARY).
	/// </summary>
	public Int16 Mandant
	{
		get { return GetInt16(MandantFieldID); }
		set { this[MandantFieldID] = value; }
	}

	/// <summary>
	/// Gets or sets the Sprache (PRIMARY).
	/// </summary>
	public EF Sprache
	{
		get { return GetString(SpracheFieldID); }
		set { this[SpracheFieldID] = value; }
	}

	/// <summary>
	/// Gets or sets the BezAuspraegung1.
	/// </summary>
	public EF BezAuspraegung1
	{
		get { return GetNullableString(BezAuspraegung1FieldID); }
		set { this[BezAuspraegung1FieldID] = value; }
	}
		[HiddenForDataBinding]
		[Browsable(false)]
		public EF BezAuspraegung1Value
		{
			get { return GetString(BezAuspraegung1FieldID); }
		}

	/// <summary>
	/// Gets or sets the BezAuspraegung2.
	/// </summary>
	public EF BezAuspraegung2
	{
		get { return GetNullableString(BezAuspraegung2FieldID); }
		set { this[BezAuspraegung2FieldID] = value; }
	}
		[HiddenForDataBinding]
		[Browsable(false)]
		public EF BezAuspraegung2Value
		{
			get { return GetString(BezAuspraegung2FieldID); }
		}

	[HiddenForDataBinding]
	[Browsable(false)]
	public byte[] Timestamp
	{
		get { return GetBytes(TimestampFieldID); }
		set { this[TimestampFieldID] = value; }
	}

	#endregion

	#region Item properties/getters/setters.

	public override Type EntityType { get { return typeof(VariantenTexteItem); } }


	#endregion

	#region Data management/access handling (Create/Fetch/Update/Delete)

	/// <summary>
	/// Create a new VariantenTexteItem using the specified <see cref="IEntityAdapter"/>
	/// without loading it from the database.
	/// </summary>
	/// <param name="adapter">The <see cref="IEntityAdapter"/> to use for this entity.</param>
	/// <param name="variante"></param>
	/// <param name="mandant"></param>
	/// <param name="sprache"></param>
	/// <returns>Newly created VariantenTexte item.</returns>
	public static VariantenTexteItem Create(IEntityAdapter adapter, EF variante, Int16 mandant, EF sprache)
	{
		var entity = new VariantenTexteItem(variante, mandant, sprache);
		entity.Adapter = adapter;
		return entity;
	}


	/// <summary>
	/// Loads a VariantenTexteItem using the specified <see cref="IEntityAdapter"/> using
	/// the provided identifier values.
	/// </summary>
	/// <param name="adapter">The <see cref="IEntityAdapter"/> used.</param>
	/// <param name="variante"></param>
	/// <param name="mandant"></param>
	/// <param name="sprache"></param>
	/// <returns>The loaded item.</returns>
	public static VariantenTexteItem Fetch(IEntityAdapter adapter, EF variante, Int16 mandant, EF sprache)
	{
		return Fetch(adapter, variante, mandant, sprache, false);
	}

	/// <summary>
	///  Loads a VariantenTexteItem using the specified <see cref="IEntityAdapter"/> using
	/// the provided parameters.
	/// </summary>
	/// <param name="adapter">The <see cref="IEntityAdapter"/> used.</param>
	/// <param name="variante"></param>
	/// <param name="mandant"></param>
	/// <param name="sprache"></param>
	/// <param name="uncommittedSnapshot"><see cref="QueryParameterList.UncommittedSnapshot"/></param>
	/// <returns>The loaded item.</returns>
	public static VariantenTexteItem Fetch(IEntityAdapter adapter, EF variante, Int16 mandant, EF sprache, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList();
		parameters.UncommittedSnapshot = uncommittedSnapshot;
		// The three key fields together identify one text row: one variant in one language for one
		// client.
		parameters.AddClauseParameter(VarianteFieldID, variante);
		parameters.AddClauseParameter(MandantFieldID, mandant);
		parameters.AddClauseParameter(SpracheFieldID, sprache);
		return Fetch(adapter, parameters);
	}


	/// <summary>
	/// Retrieves a specific VariantenTexte object taken the type-specified parameters.
	/// </summary>
	/// <param name="adapter">The adapter to use for retrieving the item.</param>
	/// <param name="parameters"></param>
	/// <returns></returns>
	public static VariantenTexteItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	{
		return (VariantenTexteItem)adapter.Fetch<VariantenTexteItem>(parameters);
	}


	public static bool Delete(IEntityAdapter adapter, EF variante, Int16 mandant, EF sprache)
	{
		VariantenTexteItem entity = new VariantenTexteItem(variante, mandant, sprache);
		// Deletes by the full key of variant, client and language. False means the adapter
		// reported no success.
		return adapter.TryDelete(entity).IsSucceeded;
	}

	#endregion

	#region Container-constraint handling. Modify as needed/desired.
	/// <summary>
	/// Updates any data on the provided item to match 'this instances' values that might
	/// violate any value constraints create by container/parent relations. Modify as needed.
	/// </summary>
	/// <param name="childEntity"></param>
	protected override void UpdateConstrainedData(EI childEntity)
	{
	}
	#endregion
}

/// <summary cref="VariantenTexteSet" />
/// <remarks>Strongly typed version of <see cref="EntitySet{T}"/> for DataItems of type <see cref="VariantenTexteItem"></see></remarks>
[Serializable]
public class VariantenTexteSet : EntitySet<VariantenTexteItem>
{
	/// <summary />
	public VariantenTexteSet() {}
	/// <remarks>Overridden to return <see cref="VariantenTexteItem"/>.</remarks>
	public override Type EntityType { get { return typeof(VariantenTexteItem); } }

	/// <summary>
	/// Retrieves (Fetch) all VariantenTexteItems for a specific mandant.
	/// </summary>
	/// <param name="adapter"><see cref="IEntityAdapter" /> object for accessing the data model.</param>
	/// <param name="mandant"></param>
	/// <returns>A new <see cref="VariantenTexteSet" /> instance.</returns>
	public static VariantenTexteSet Fetch(IEntityAdapter adapter, Int16 mandant)
	{
		return Fetch(adapter, mandant, false);
	}

	/// <summary>
	/// Retrieves (Fetch) all VariantenTexteItem for a specific mandant.
	/// </summary>
	/// <param name="adapter"><see cref="IEntityAdapter" /> object for accessing the data model.</param>
	/// <param name="mandant"></param>
	/// <param name="uncommittedSnapshot"><see cref="QueryParameterList.UncommittedSnapshot"/></param>
	/// <returns>A new <see cref="VariantenTexteSet" /> instance.</returns>
	public static VariantenTexteSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList();
		parameters.UncommittedSnapshot = uncommittedSnapshot;
		parameters.AddClauseParameter("Mandant", mandant);
		return Fetch(adapter, parameters);
	}

	/// <summary>
	/// Retrieves (Fetch) all VariantenTexteItem for a QueryParameterList.
	/// </summary>
	/// <param name="adapter"><see cref="IEntityAdapter" /> object for accessing the data model.</param>
	/// <param name="parameters"><see cref="QueryParameterList" />.</param>
	/// <returns>A new strongly typed <see cref="VariantenTexteSet" /> instance.</returns>
	public static VariantenTexteSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	{
		return (VariantenTexteSet) adapter.Fetch<VariantenTexteSet>(parameters);
	}

	/// <summary>
	/// FindItem calls FindFirst on this set and matches all three key fields.
	/// </summary>
	public VariantenTexteItem FindItem(EF variante, Int16 mandant, EF sprache)
	{
		PredicatePropertyCollection props = new PredicatePropertyCollection();
		props.AddEquals("Variante", variante);
		props.AddEquals("Mandant", mandant);
		props.AddEquals("Sprache", sprache);
		return FindFirst(props);
	}

	/// <summary>
	/// This overload loads every language text of one variant for one client. The parent variant
	/// uses it to fill its child set.
	/// </summary>
	public static VariantenTexteSet Fetch(IEntityAdapter adapter, EF variante, Int16 mandant, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList();
		parameters.UncommittedSnapshot = uncommittedSnapshot;
		parameters.AddClauseParameter("Variante", variante);
		parameters.AddClauseParameter("Mandant", mandant);
		return Fetch(adapter, parameters);
	}
}


/// <summary cref="VerpackungenInhaltsstoffeItem" />
/// <remarks>Strongly typed version of <see cref="EntityItem"></see>.</remarks>
[Serializable]
public class VerpackungenInhaltsstoffeItem : Renlarex.OfficeLine.Data.EntityItem
{
	#region Field handling.

	public const string VerpackungFieldID = "Verpackung";
	public const string InhaltsstoffFieldID = "Inhaltsstoff";
	public const string MandantFieldID = "Mandant";
	public const string MengeInGrammFieldID = "MengeInGramm";
	public const string TimestampFieldID = "Timestamp";




	#endregion

	#region Construction handling.
	/// <summary />
	public VerpackungenInhaltsstoffeItem() {}

	/// <summary>
	/// Construction with values for the (primary) identifier fields;
	/// </summary>
	/// <param name="verpackung"></param>
	/// <param name="inhaltsstoff"></param>
	/// <param name="mandant"></param>
	public VerpackungenInhaltsstoffeItem(EF verpackung, EF inhaltsstoff, Int16 mandant)
	{
		// Packaging, contents and client together form the key. The amount is left unset.
		this.Verpackung = verpackung;
		this.Inhaltsstoff = inhaltsstoff;
		this.Mandant = mandant;
	}

	/// <summary>
	/// Construction from an existing VerpackungenInhaltsstoffe object.
	/// </summary>
	/// <param name="source">source object to replicate.</param>
	public VerpackungenInhaltsstoffeItem(VerpackungenInhaltsstoffeItem source)
	{
		this.Clone(source);
	}


	#endregion

	#region Field properties/getters/setters



	/// <summary>
	/// Gets or sets the Verpackung (PRIMARY).
	/// </summary>
	public EF Verpackung
	{
		get { return GetString(VerpackungFieldID); }
		set { this[VerpackungFieldID] = value; }
	}

	/// <summary>
	/// Gets or sets the Inhaltsstoff (PRIMARY).
	/// </summary>
	public EF Inhaltsstoff
	{
		get { return GetString(InhaltsstoffFieldID); }
		set { this[InhaltsstoffFieldID] = value; }
	}

	/// <summary>
	/// Gets or sets the Mandant (PRIMARY).
	/// </summary>
	public Int16 Mandant
	{
		get { return GetInt16(MandantFieldID); }
		set { this[MandantFieldID] = value; }
	}

	/// <summary>
	/// Gets or sets the MengeInGramm.
	/// </summary>
	public Decimal? MengeInGramm
	{
		// MengeInGramm may be null when no amount is stored. MengeInGrammValue below reads the
		// same field through GetDecimal for callers that need a plain Decimal.
		get { return GetNullableDecimal(MengeInGrammFieldID); }
		set { this[MengeInGrammFieldID] = value; }
	}
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal MengeInGrammValue
		{
			get { return GetDecimal(MengeInGrammFieldID); }
		}

	[HiddenForDataBinding]
	[Browsable(false)]
	public byte[] Timestamp
	{
		get { return GetBytes(TimestampFieldID); }
		set { this[TimestampFieldID] = value; }
	}

	#endregion

	#region Item properties/getters/setters.

	public override Type EntityType { get { return typeof(VerpackungenInhaltsstoffeItem); } }


	#endregion

	#region Data management/access handling (Create/Fetch/Update/Delete)

	/// <summary>
	/// Create a new VerpackungenInhaltsstoffeItem using the specified <see cref="IEntityAdapter"/>
	/// without loading it from the database.
	/// </summary>
	/// <param name="adapter">The <see cref="IEntityAdapter"/> to use for this entity.</param>
	/// <param name="verpackung"></param>
	/// <param name="inhaltsstoff"></param>
	/// <param name="mandant"></param>
	/// <returns>Newly created VerpackungenInhaltsstoffe item.</returns>
	public static VerpackungenInhaltsstoffeItem Create(IEntityAdapter adapter, EF verpackung, EF inhaltsstoff, Int16 mandant)
	{
		// Create builds the item in memory and attaches the adapter; nothing is stored yet.
		var entity = new VerpackungenInhaltsstoffeItem(verpackung, inhaltsstoff, mandant);
		entity.Adapter = adapter;
		return entity;
	}


	/// <summary>
	/// Loads a VerpackungenInhaltsstoffeItem using the specified <see cref="IEntityAdapter"/> using
	/// the provided identifier values.
	/// </summary>
	/// <param name="adapter">The <see cref="IEntityAdapter"/> used.</param>
	/// <param name="verpackung"></param>
	/// <param name="inhaltsstoff"></param>
	/// <param name="mandant"></param>
	/// <returns>The loaded item.</returns>
	public static VerpackungenInhaltsstoffeItem Fetch(IEntityAdapter adapter, EF verpackung, EF inhaltsstoff, Int16 mandant)
	{
		return Fetch(adapter, verpackung, inhaltsstoff, mandant, false);
	}

	/// <summary>
	///  Loads a VerpackungenInhaltsstoffeItem using the specified <see cref="IEntityAdapter"/> using
	/// the provided parameters.
	/// </summary>
	/// <param name="adapter">The <see cref="IEntityAdapter"/> used.</param>
	/// <param name="verpackung"></param>
	/// <param name="inhaltsstoff"></param>
	/// <param name="mandant"></param>
	/// <param name="uncommittedSnapshot"><see cref="QueryParameterList.UncommittedSnapshot"/></param>
	/// <returns>The loaded item.</returns>
	public static VerpackungenInhaltsstoffeItem Fetch(IEntityAdapter adapter, EF verpackung, EF inhaltsstoff, Int16 mandant, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList();
		parameters.UncommittedSnapshot = uncommittedSnapshot;
		// All three key fields are filtered on. Leaving one out would match several contents rows.
		parameters.AddClauseParameter(VerpackungFieldID, verpackung);
		parameters.AddClauseParameter(InhaltsstoffFieldID, inhaltsstoff);
		parameters.AddClauseParameter(MandantFieldID, mandant);
		return Fetch(adapter, parameters);
	}


	/// <summary>
	/// Retrieves a specific VerpackungenInhaltsstoffe object taken the type-specified parameters.
	/// </summary>
	/// <param name="adapter">The adapter to use for retrieving the item.</param>
	/// <param name="parameters"></param>
	/// <returns></returns>
	public static VerpackungenInhaltsstoffeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	{
		return (VerpackungenInhaltsstoffeItem)adapter.Fetch<VerpackungenInhaltsstoffeItem>(parameters);
	}


	public static bool Delete(IEntityAdapter adapter, EF verpackung, EF inhaltsstoff, Int16 mandant)
	{
		VerpackungenInhaltsstoffeItem entity = new VerpackungenInhaltsstoffeItem(verpackung, inhaltsstoff, mandant);
		// Deletes by the full key of packaging, contents and client. False means the adapter
		// reported no success.
		return adapter.TryDelete(entity).IsSucceeded;
	}

	#endregion

	#region Container-constraint handling. Modify as needed/desired.
	/// <summary>
	/// Updates any data on the provided item to match 'this instances' values that might
	/// violate any value constraints create by container/parent relations. Modify as needed.
	/// </summary>
	/// <param name="childEntity"></param>
	protected override void UpdateConstrainedData(EI childEntity)
	{
	}
	#endregion
}

/// <summary cref="VerpackungenInhaltsstoffeSet" />
/// <remarks>Strongly typed version of <see cref="EntitySet{T}"/> for DataItems of type <see cref="VerpackungenInhaltsstoffeItem"></see></remarks>
[Serializable]
public class VerpackungenInhaltsstoffeSet : EntitySet<VerpackungenInhaltsstoffeItem>
{
	/// <summary />
	public VerpackungenInhaltsstoffeSet() {}
	/// <remarks>Overridden to return <see cref="VerpackungenInhaltsstoffeItem"/>.</remarks>
	public override Type EntityType { get { return typeof(VerpackungenInhaltsstoffeItem); } }

	/// <summary>
	/// Retrieves (Fetch) all VerpackungenInhaltsstoffeItems for a specific mandant.
	/// </summary>
	/// <param name="adapter"><see cref="IEntityAdapter" /> object for accessing the data model.</param>
	/// <param name="mandant"></param>
	/// <returns>A new <see cref="VerpackungenInhaltsstoffeSet" /> instance.</returns>
	public static VerpackungenInhaltsstoffeSet Fetch(IEntityAdapter adapter, Int16 mandant)
	{
		return Fetch(adapter, mandant, false);
	}

	/// <summary>
	/// Retrieves (Fetch) all VerpackungenInhaltsstoffeItem for a specific mandant.
	/// </summary>
	/// <param name="adapter"><see cref="IEntityAdapter" /> object for accessing the data model.</param>
	/// <param name="mandant"></param>
	/// <param name="uncommittedSnapshot"><see cref="QueryParameterList.UncommittedSnapshot"/></param>
	/// <returns>A new <see cref="VerpackungenInhaltsstoffeSet" /> instance.</returns>
	public static VerpackungenInhaltsstoffeSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList();
		parameters.UncommittedSnapshot = uncommittedSnapshot;
		// "Mandant" is a literal here and must match MandantFieldID on the item class, or the
		// filter will not apply to the intended field.
		parameters.AddClauseParameter("Mandant", mandant);
		return Fetch(adapter, parameters);
	}

	/// <summary>
	/// Retrieves (Fetch) all VerpackungenInhaltsstoffeItem for a QueryParameterList.
	/// </summary>
	/// <param name="adapter"><see cref="IEntityAdapter" /> object for accessing the data model.</param>
	/// <param name="parameters"><see cref="QueryParameterList" />.</param>
	/// <returns>A new strongly typed <see cref="VerpackungenInhaltsstoffeSet" /> instance.</returns>
	public static VerpackungenInhaltsstoffeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	{
		return (VerpackungenInhaltsstoffeSet) adapter.Fetch<VerpackungenInhaltsstoffeSet>(parameters);
	}

	/// <summary>
	/// FindItem calls FindFirst on this set and matches on packaging, contents and client.
	/// </summary>
	public VerpackungenInhaltsstoffeItem FindItem(EF verpackung, EF inhaltsstoff, Int16 mandant)
	{
		PredicatePropertyCollection props = new PredicatePropertyCollection();
		props.AddEquals("Verpackung", verpackung);
		props.AddEquals("Inhaltsstoff", inhaltsstoff);
		props.AddEquals("Mandant", mandant);
		return FindFirst(props);
	}
}}
