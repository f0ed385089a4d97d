using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
	/// <summary>
	/// The EdiImportVDASatz557Item class represents the EDIIMPORTVDA_SATZ557 entity.
	/// </summary>
	[Serializable()]
	public class EdiImportVDASatz557Item : EntityItem
	{
		/// <summary>
		/// This is a constant value that represents the data field Id. </summary>
		public const string IdFieldID = "Id";

		/// <summary>
		/// This is a constant value that represents the data field StapelPosId. </summary>
		public const string StapelPosIdFieldID = "StapelPosId";

		/// <summary>
		/// This is a constant value that represents the data field Mandant. </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// This is a constant value that represents the data field Lieferabruf_Text_1. </summary>
		public const string Lieferabruf_Text_1FieldID = "Lieferabruf_Text_1";

		/// <summary>
		/// This is a constant value that represents the data field Lieferabruf_Text_2. </summary>
		public const string Lieferabruf_Text_2FieldID = "Lieferabruf_Text_2";

		/// <summary>
		/// This is a constant value that represents the data field Lieferabruf_Text_3. </summary>
		public const string Lieferabruf_Text_3FieldID = "Lieferabruf_Text_3";

		/// <summary>
		/// This is a constant value that represents the data field Timestamp. </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the EdiImportVDASatz557Item class.
		/// </summary>
		public EdiImportVDASatz557Item()
		{
		}

		/// <summary>
		/// Initializes a new instance of the EdiImportVDASatz557Item class with data copied from the source object.
		/// </summary>
		/// <param name="source">The source to copy data from.</param>
		public EdiImportVDASatz557Item( EdiImportVDASatz557Item source )
		{
			// Copies the field values of an existing item, so the new instance describes the same
			// record without being fetched again.
			base.Clone( source );
		}

		/// <summary>
		/// Id.
		/// </summary>
		public int Id
		{
			// Id is the only key used by Fetch, Delete and FindItem in this entity and its set.
			get { return this.GetInt32( IdFieldID ); }
			set { this[IdFieldID] = value; }
		}

		/// <summary>
		/// StapelPosId.
		/// </summary>
		public int StapelPosId
		{
			// StapelPosId groups records under one position; the set can fetch by it.
			get { return this.GetInt32( StapelPosIdFieldID ); }
			set { this[StapelPosIdFieldID] = value; }
		}

		/// <summary>
		/// Mandant.
		/// </summary>
		public short Mandant
		{
			// Mandant is the tenant column; the set's tenant fetch filters on it alone.
			get { return this.GetInt16( MandantFieldID ); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Lieferabruf_Text_1.
		/// </summary>
		public string Lieferabruf_Text_1
		{
			// The nullable getter keeps a missing text apart from an empty one.
			// Lieferabruf_Text_1Value reads the same field through GetString for callers that want
			// a plain string.
			get { return this.GetNullableString( Lieferabruf_Text_1FieldID ); }
			set { this[Lieferabruf_Text_1FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Lieferabruf_Text_1 data field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public string Lieferabruf_Text_1Value
		{
			// Hidden from data binding and the property grid so bound views show each text field
			// once, through the nullable property.
			get { return this.GetString( Lieferabruf_Text_1FieldID ); }
		}

		/// <summary>
		/// Lieferabruf_Text_2.
		/// </summary>
		public string Lieferabruf_Text_2
		{
			get { return this.GetNullableString( Lieferabruf_Text_2FieldID ); }
			set { this[Lieferabruf_Text_2FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Lieferabruf_Text_2 data field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public string Lieferabruf_Text_2Value
		{
			get { return this.GetString( Lieferabruf_Text_2FieldID ); }
		}

		/// <summary>
		/// Lieferabruf_Text_3.
		/// </summary>
		public string Lieferabruf_Text_3
		{
			get { return this.GetNullableString( Lieferabruf_Text_3FieldID ); }
			set { this[Lieferabruf_Text_3FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Lieferabruf_Text_3 data field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public string Lieferabruf_Text_3Value
		{
			get { return this.GetString( Lieferabruf_Text_3FieldID ); }
		}

		/// <summary>
		/// Timestamp.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public byte[] Timestamp
		{
			// The timestamp comes from the database and is kept with the item; it is not meant to
			// be edited, which is why it is hidden from binding.
			get { return this.GetBytes( TimestampFieldID ); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>Gets the type of the entity.</summary>
		/// <value>An instance of the <see cref="T:System.Type" /> class.</value>
		public override Type EntityType
		{
			get { return typeof( EdiImportVDASatz557Item); }
		}

		/// <summary>
		/// Creates a new instance of the EdiImportVDASatz557Item entity.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <returns>An instance of the EdiImportVDASatz557Item entity</returns>
		public static EdiImportVDASatz557Item Create( IEntityAdapter adapter )
		{
			// The item starts in the new state with only the adapter set; Id and the other fields
			// must be filled in before it is saved.
			EdiImportVDASatz557Item newEdiImportVDASatz557 = new EdiImportVDASatz557Item();
			newEdiImportVDASatz557.Adapter = adapter;
			return newEdiImportVDASatz557;
		}

		/// <summary>
		/// Fetches an EdiImportVDASatz557Item by its primary key.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="id">The id of the entity to fetch.</param>
		/// <returns>An instance of the EdiImportVDASatz557Item entity.</returns>
		public static EdiImportVDASatz557Item Fetch( IEntityAdapter adapter, int id)
		{
			// Defaults to a committed read; use the three-argument overload for a dirty read.
			return EdiImportVDASatz557Item.Fetch( adapter, id, false );
		}

		/// <summary>
		/// Fetches an EdiImportVDASatz557Item by its primary key.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="id">The id of the entity to fetch.</param>
		/// <param name="uncommittedSnapshot">True to fetch uncommitted changes (dirty read), false otherwise.</param>
		/// <returns>An instance of the EdiImportVDASatz557Item entity.</returns>
		public static EdiImportVDASatz557Item Fetch( IEntityAdapter adapter, int id, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			// The dirty-read flag is set on the parameter list before the key clause is added, so
			// a single list carries both into the adapter query.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only the Id clause is added, so the result depends on Id being unique.
			parameters.AddClauseParameter( EdiImportVDASatz557Item.IdFieldID, id );
			return EdiImportVDASatz557Item.Fetch( adapter, parameters );
		}

		/// <summary>
		/// Fetches an EdiImportVDASatz557Item by its primary key.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="parameters">The parameters used to filter the query.</param>
		/// <returns>An instance of the EdiImportVDASatz557Item entity.</returns>
		public static EdiImportVDASatz557Item Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			// All keyed overloads end up here. Pass a custom parameter list to filter on other
			// fields.
			return adapter.Fetch<EdiImportVDASatz557Item>( parameters );
		}

		/// <summary>
		/// Attempts to delete an EdiImportVDASatz557Item from the database.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="id">The id of the EdiImportVDASatz557Item to delete from the database.</param>
		/// <returns>True if the delete succeeded, false otherwise.</returns>
		public static bool Delete( IEntityAdapter adapter, int id)
		{
			// A bare item with only Id set is enough to identify the row for the delete; no other
			// fields are loaded.
			EdiImportVDASatz557Item tempEdiImportVDASatz557 = new EdiImportVDASatz557Item();
			tempEdiImportVDASatz557.Id = id;
			// Failures are reported as false rather than thrown, so callers must check the return
			// value.
			return adapter.TryDelete( tempEdiImportVDASatz557 ).IsSucceeded;
		}

		/// <summary>
		/// Overridden to update the base constraints on child items.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{
		}
	}
}
