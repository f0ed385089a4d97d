using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region SuchbaumItem

	/// <summary>
	/// This class represents a single suchbaum entity record.
	/// </summary>
	[System.Serializable]
	public class SuchbaumItem : EntityItem
	{
		/// <summary>
		/// The entity <see cref="SuchbaumItem"/>'s data field <b>name</b> (name).
		/// </summary>
		public const string NameFieldID = "Name";
		/// <summary>
		/// The entity <see cref="SuchbaumItem"/>'s data field <b>index</b> (index).
		/// </summary>
		public const string IndexFieldID = "Index";
		/// <summary>
		/// The entity <see cref="SuchbaumItem"/>'s data field <b>mandant</b> (mandant).
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// The entity <see cref="SuchbaumItem"/>'s data field <b>parent</b> (parent).
		/// </summary>
		public const string ParentValueFieldID = "Parent";
		/// <summary>
		/// The entity <see cref="SuchbaumItem"/>'s data field <b>indent</b> (indent).
		/// </summary>
		public const string IndentFieldID = "Indent";
		/// <summary>
		/// The entity <see cref="SuchbaumItem"/>'s data field <b>caption</b> (caption).
		/// </summary>
		public const string CaptionFieldID = "Caption";
		/// <summary>
		/// The entity <see cref="SuchbaumItem"/>'s data field <b>whereClause</b> (whereClause).
		/// </summary>
		public const string WhereClauseFieldID = "WhereClause";
		/// <summary>
		/// The entity <see cref="SuchbaumItem"/>'s data field <b>timestamp</b> (timestamp).
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#region Constructors, Destructor

		/// <summary>
		/// <see cref="SuchbaumItem"/> constructor.
		/// </summary>
		public SuchbaumItem()
		{
		}

		/// <summary>
		/// <see cref="SuchbaumItem"/> constructor.
		/// </summary>
		/// <param name="name"></param>
		/// <param name="index"></param>
		/// <param name="mandant"></param>
		public SuchbaumItem(string name, int index, short mandant)
		{
			// All three key fields are set together, because Name, Index and Mandant form one
			// composite primary key and none of them alone identifies a record.
			this.Name = name;
			this.Index = index;
			this.Mandant = mandant;
		}

		/// <summary>
		/// <see cref="SuchbaumItem"/> constructor.
		/// </summary>
		/// <param name="source">The source <see cref="SuchbaumItem"/> this instance should be created from.</param>
		public SuchbaumItem(SuchbaumItem source)
		{
			// Clone copies the field values of the source, composite key included, into this
			// instance.
			Clone(source);
		}

		#endregion


		#region Properties

		/// <summary>
		/// Name
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="NameFieldID">name (name)</see>.
		/// </remarks>
		public string Name
		{
			// Name is part of the key and is read with GetString, not the nullable getter used for
			// optional fields.
			get { return GetString(NameFieldID); }
			set { this[NameFieldID] = value; }
		}

		
		/// <summary>
		/// Index
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="IndexFieldID">index (index)</see>.
		/// </remarks>
		public int Index
		{
			get { return GetInt32(IndexFieldID); }
			set { this[IndexFieldID] = value; }
		}

		
		/// <summary>
		/// Mandant
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="MandantFieldID">mandant (mandant)</see>.
		/// </remarks>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		
		/// <summary>
		/// ParentValue
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="ParentValueFieldID">parent (parent)</see>.
		/// </remarks>
		public int? ParentValue
		{
			// ParentValue is nullable, so an item with no parent reads as null instead of zero.
			get { return GetNullableInt32(ParentValueFieldID); }
			set { this[ParentValueFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property ParentValue.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="ParentValueFieldID">parent (parent)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int ParentValueValue
		{
			// ParentValueValue reads the same parent field as a plain int, so an unset parent
			// cannot be told apart from zero here.
			get { return GetInt32(ParentValueFieldID); }
		}

		
		/// <summary>
		/// Indent
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="IndentFieldID">indent (indent)</see>.
		/// </remarks>
		public int? Indent
		{
			get { return GetNullableInt32(IndentFieldID); }
			set { this[IndentFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property Indent.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="IndentFieldID">indent (indent)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int IndentValue
		{
			get { return GetInt32(IndentFieldID); }
		}

		
		/// <summary>
		/// Caption
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="CaptionFieldID">caption (caption)</see>.
		/// </remarks>
		public string Caption
		{
			get { return GetNullableString(CaptionFieldID); }
			set { this[CaptionFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property Caption.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="CaptionFieldID">caption (caption)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string CaptionValue
		{
			get { return GetString(CaptionFieldID); }
		}

		
		/// <summary>
		/// WhereClause
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="WhereClauseFieldID">whereClause (whereClause)</see>.
		/// </remarks>
		public string WhereClause
		{
			// WhereClause is stored as text and handed back unchanged; this class never checks or
			// builds it.
			get { return GetNullableString(WhereClauseFieldID); }
			set { this[WhereClauseFieldID] = value; }
		}
		/// <summary>
		/// Hidden version of property WhereClause.
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="WhereClauseFieldID">whereClause (whereClause)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string WhereClauseValue
		{
			get { return GetString(WhereClauseFieldID); }
		}

		
		/// <summary>
		/// Timestamp
		/// </summary>
		/// <remarks>
		/// The data object field for this property is <see cref="TimestampFieldID">timestamp (timestamp)</see>.
		/// </remarks>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// Timestamp holds raw bytes and is hidden from data binding and the property grid.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region Overrides

		/// <summary>
		/// Overrides <see cref="EntityItem.EntityType"/>.<br/>
		/// Gets the entity type of the entity represented by this <see cref="SuchbaumItem"/>.
		/// </summary>
		/// <value>Always returns <see cref="SuchbaumItem"/>'s type.</value>
		public override Type EntityType
		{
			// Returns this class's own type for code that asks for the entity type.
			get { return typeof(SuchbaumItem); }
		}

		#endregion

		#region Static Create Methods

		/// <summary>
		/// Creates a new <see cref="SuchbaumItem"/> instance, that is associated with the data adapter specified.<br/>
		/// It does <b>not</b> query the database for existing data, so it creates a virtually <b>new</b> record.
		/// </summary>
		/// <param name="adapter"><see cref="IEntityAdapter"/> instance, the resulting <see cref="SuchbaumItem"/> should be associated with.</param>
		/// <param name="name"></param>
		/// <param name="index"></param>
		/// <param name="mandant"></param>
		/// <returns>The new <see cref="SuchbaumItem"/> instance.</returns>
		public static SuchbaumItem Create(IEntityAdapter adapter, string name, int index, short mandant)
		{
			// Builds an in-memory item with the full composite key and the adapter; no database
			// access happens here.
			return new SuchbaumItem(name, index, mandant) {Adapter = adapter};
		}

		#endregion

		#region Static Fetch Methods

		/// <summary>
		/// Fetches a single suchbaum entity, identified by the primary key values passed.
		/// </summary>
		/// <param name="adapter">The data adapter to use for fetching. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="name">Base data field (<see cref="NameFieldID">name</see>) of primary key property <see cref="Name"/>.</param>
		/// <param name="index">Base data field (<see cref="IndexFieldID">index</see>) of primary key property <see cref="Index"/>.</param>
		/// <param name="mandant">Base data field (<see cref="MandantFieldID">mandant</see>) of primary key property <see cref="Mandant"/>.</param>
		/// <returns>The newly fetched <see cref="SuchbaumItem"/> instance.</returns>
		/// <remarks>
		/// If the matching entity is not found, <i>null</i> is returned.
		/// </remarks>
		public static SuchbaumItem Fetch(IEntityAdapter adapter, string name, int index, short mandant)
		{
			// Passing false means this fetch never asks for dirty reads.
			return Fetch(adapter, name, index, mandant, false);
		}

		/// <summary>
		/// Fetches a single suchbaum entity, identified by the primary key values passed.
		/// </summary>
		/// <param name="adapter">The data adapter to use for fetching. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="name">Base data field (<see cref="NameFieldID">name</see>) of primary key property <see cref="Name"/>.</param>
		/// <param name="index">Base data field (<see cref="IndexFieldID">index</see>) of primary key property <see cref="Index"/>.</param>
		/// <param name="mandant">Base data field (<see cref="MandantFieldID">mandant</see>) of primary key property <see cref="Mandant"/>.</param>
		/// <param name="uncommittedSnapshot">Controls whether to use dirty reads or not. This parameter applies to <b>SQL Server</b> only and will be ignored for other DBMS. See documentation for details.</param>
		/// <returns>The newly fetched <see cref="SuchbaumItem"/> instance.</returns>
		/// <exception cref="DuplicateItemsFetchedException">If multiple <see cref="SuchbaumItem"/> entities with matching primary keys are requested.</exception>
		/// <remarks>
		/// If the matching entity is not found, <i>null</i> is returned.
		/// </remarks>
		public static SuchbaumItem Fetch(IEntityAdapter adapter, string name, int index, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList ps = new QueryParameterList();
			ps.UncommittedSnapshot = uncommittedSnapshot;
			// All three key parts must be added as conditions; leaving one out could match several
			// records and raise DuplicateItemsFetchedException.
			ps.AddClauseParameter(NameFieldID, name);
			ps.AddClauseParameter(IndexFieldID, index);
			ps.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, ps);
		}

		/// <summary>
		/// Fetches a single suchbaum entity, identified by a <see cref="QueryParameterList"/> containing all conditions.
		/// </summary>
		/// <param name="adapter">The data adapter to use for fetching. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="parameters">The list of parameters (restrictions) used to fetch this entity.</param>
		/// <returns>The newly fetched <see cref="SuchbaumItem"/> instance.</returns>
		/// <exception cref="DuplicateItemsFetchedException">If multiple <see cref="SuchbaumItem"/> entities fulfill the conditions in <paramref name="parameters"/>.</exception>
		/// <remarks>
		/// <para>
		/// If no matching entity is not found, <i>null</i> is returned.
		/// </para>
		/// </remarks>
		public static SuchbaumItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All single-item fetches of this class end here, with the adapter building the query.
			return adapter.Fetch<SuchbaumItem>(parameters);
		}

		#endregion

		#region Static Delete Methods

		/// <summary>
		/// Deletes the persistent data of an entity.
		/// </summary>
		/// <param name="adapter">The data adapter to use for deletion. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="name">Base data field (<see cref="NameFieldID">name</see>) of primary key property <see cref="Name"/>.</param>
		/// <param name="index">Base data field (<see cref="IndexFieldID">index</see>) of primary key property <see cref="Index"/>.</param>
		/// <param name="mandant">Base data field (<see cref="MandantFieldID">mandant</see>) of primary key property <see cref="Mandant"/>.</param>
		/// <returns><i>true</i>, if the entity was deleted, <i>false</i> otherwise.</returns>
		public static bool Delete(IEntityAdapter adapter, string name, int index, short mandant)
		{
			// The temporary item carries only the three key fields, which is all the delete needs
			// to find the record.
			SuchbaumItem entity = new SuchbaumItem(name, index, mandant);
			// Failure shows up as false through IsSucceeded.
			return adapter.TryDelete(entity).IsSucceeded;
		}

		#endregion

		#region Protected Methods

		/// <summary>
		/// Overrides <see cref="EntityItem.UpdateConstrainedData"/>.<br/>
		/// This method is called from within <see cref="EntityItem.Validate"/>, and adds additional data
		/// correctness checks.
		/// </summary>
		/// <param name="childEntity">The child entities instance that was changed and triggered the update.</param>
		/// <remarks>
		/// Nothing to do in this implementation.
		/// </remarks>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion
	}

	#endregion

	#region SuchbaumSet

	/// <summary>
	/// This class represents a set of <see cref="SuchbaumItem">suchbaum entities</see>.
	/// </summary>
	/// <seealso cref="EntitySet{T}"/>
	/// <seealso cref="IReadOnlyEntitySet{T}"/>
	/// <seealso cref="IEntitySet"/>
	[System.Serializable]
	public class SuchbaumSet : EntitySet<SuchbaumItem>
	{
		#region Constructors, Destructor

		/// <summary>
		/// <see cref="SuchbaumSet"/> constructor.
		/// </summary>
		public SuchbaumSet()
		{
		}

		#endregion

		#region Overrides

		/// <summary>
		/// Overrides <see cref="EntityItem.EntityType"/>.<br/>
		/// Gets the entity type of the entity represented by this <see cref="SuchbaumSet"/>.
		/// </summary>
		/// <value>
		/// Always returns <see cref="SuchbaumItem"/>'s type.
		/// </value>
		public override Type EntityType
		{
			// The set reports the item type it holds.
			get { return typeof(SuchbaumItem); }
		}

		#endregion

		#region Static Fetch methods 

		/// <summary>
		/// Fetches a set of suchbaum entities.
		/// </summary>
		/// <param name="adapter">The data adapter to use for fetching. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="mandant"></param>
		/// <returns>
		/// The newly fetched <see cref="SuchbaumSet"/> instance.
		/// </returns>
		/// <remarks>
		/// This method should be used with caution as it may affect performance expecially with large suchbaum data result sets.
		/// </remarks>
		public static SuchbaumSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Passing false means this fetch never asks for dirty reads; it returns the entries of
			// one Mandant only.
			return (SuchbaumSet)Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches a set of suchbaum entities.
		/// </summary>
		/// <param name="adapter">The data adapter to use for fetching. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot">Controls whether to use dirty reads or not. This parameter applies to <b>SQL Server</b> only and will be ignored for other DBMS. See documentation for details.</param>
		/// <returns>
		/// The newly fetched <see cref="SuchbaumSet"/> instance.
		/// </returns>
		/// <remarks>
		/// This method should be used with caution as it may affect performance expecially with large suchbaum data result sets.
		/// </remarks>
		public static SuchbaumSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList ps = new QueryParameterList();
			ps.UncommittedSnapshot = uncommittedSnapshot;
			// Mandant is the only condition, so every entry of that Mandant is returned whatever
			// its Name or Index.
			ps.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, ps);
		}

		/// <summary>
		/// Fetches a set of <see cref="SuchbaumItem">suchbaum entities</see>, that fulfil the conditions specified by a <see cref="QueryParameterList"/> instance.
		/// </summary>
		/// <param name="adapter">The data adapter to use for fetching. Must be either of type <see cref="DataAdapter"/> or <see cref="XmlDataAdapter"/>.</param>
		/// <param name="parameters">The list of parameters (restrictions) used to fetch this entity.</param>
		/// <returns>The newly fetched <see cref="SuchbaumSet"/> instance.</returns>
		/// <remarks>
		/// This method should be used with caution as it may affect performance expecially with large suchbaum data result sets.
		/// </remarks>
		public static SuchbaumSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All set fetches end here, with the adapter building the query from the list.
			return adapter.Fetch<SuchbaumSet>(parameters);
		}

		#endregion

		#region Sets

		/// <summary>
		/// Finds the <see cref="SuchbaumItem"/> instance identified by the parameters passed, within this <see cref="SuchbaumSet"/>.
		/// </summary>
		/// <param name="name">Base data field (<see cref="SuchbaumItem.NameFieldID">name</see>) of primary key property <see cref="SuchbaumItem.Name"/>.</param>
		/// <param name="index">Base data field (<see cref="SuchbaumItem.IndexFieldID">index</see>) of primary key property <see cref="SuchbaumItem.Index"/>.</param>
		/// <param name="mandant">Base data field (<see cref="SuchbaumItem.MandantFieldID">mandant</see>) of primary key property <see cref="SuchbaumItem.Mandant"/>.</param>
		/// <returns>The matching <see cref="SuchbaumItem"/> instance, <i>null</i> otherwise.</returns>
		public SuchbaumItem FindItem(string name, int index, short mandant)
		{
			// A composite key needs a set of predicates, because the single field and value form
			// of FindFirst used by the other sets covers only one field.
			PredicatePropertyCollection ps = new PredicatePropertyCollection();
			ps.AddEquals("Name", name);
			ps.AddEquals("Index", index);
			ps.AddEquals("Mandant", mandant);
			// The search covers the items already loaded in this set and returns the first one
			// that matches all three predicates.
			return this.FindFirst(ps);
		}

		#endregion
	}

	#endregion
}
