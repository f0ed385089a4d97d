using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
	/// <summary>
	/// The EdiImportVDASatz559Item class represents the EDIIMPORTVDA_SATZ559 entity.
	/// </summary>
	[Serializable()]
	public class EdiImportVDASatz559Item : EntityItem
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
		/// This is a constant value that represents the data field Zaehler551. </summary>
		public const string Zaehler551FieldID = "Zaehler551";

		/// <summary>
		/// This is a constant value that represents the data field Zaehler552. </summary>
		public const string Zaehler552FieldID = "Zaehler552";

		/// <summary>
		/// This is a constant value that represents the data field Zaehler553. </summary>
		public const string Zaehler553FieldID = "Zaehler553";

		/// <summary>
		/// This is a constant value that represents the data field Zaehler554. </summary>
		public const string Zaehler554FieldID = "Zaehler554";

		/// <summary>
		/// This is a constant value that represents the data field Zaehler555. </summary>
		public const string Zaehler555FieldID = "Zaehler555";

		/// <summary>
		/// This is a constant value that represents the data field Zaehler556. </summary>
		public const string Zaehler556FieldID = "Zaehler556";

		/// <summary>
		/// This is a constant value that represents the data field Zaehler557. </summary>
		public const string Zaehler557FieldID = "Zaehler557";

		/// <summary>
		/// This is a constant value that represents the data field Zaehler559. </summary>
		public const string Zaehler559FieldID = "Zaehler559";

		/// <summary>
		/// This is a constant value that represents the data field Timestamp. </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the EdiImportVDASatz559Item class.
		/// </summary>
		public EdiImportVDASatz559Item()
		{
		}

		/// <summary>
		/// Initializes a new instance of the EdiImportVDASatz559Item class with data copied from the source object.
		/// </summary>
		/// <param name="source">The source to copy data from.</param>
		public EdiImportVDASatz559Item( EdiImportVDASatz559Item source )
		{
			// Copies all field values from the source, including the counters and the timestamp.
			base.Clone( source );
		}

		/// <summary>
		/// Id.
		/// </summary>
		public int Id
		{
			// Id is the sole key used by Fetch, Delete and FindItem.
			get { return this.GetInt32( IdFieldID ); }
			set { this[IdFieldID] = value; }
		}

		/// <summary>
		/// StapelPosId.
		/// </summary>
		public int StapelPosId
		{
			// Position key shared with other import records; the set can fetch by it.
			get { return this.GetInt32( StapelPosIdFieldID ); }
			set { this[StapelPosIdFieldID] = value; }
		}

		/// <summary>
		/// Mandant.
		/// </summary>
		public short Mandant
		{
			// Tenant column; the set's tenant fetch filters on it alone.
			get { return this.GetInt16( MandantFieldID ); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Zaehler551.
		/// </summary>
		public short? Zaehler551
		{
			// Each counter is nullable, so an unset counter stays distinct from zero. The matching
			// Value property reads the same field as a plain short.
			get { return this.GetNullableInt16( Zaehler551FieldID ); }
			set { this[Zaehler551FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Zaehler551 data field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public short Zaehler551Value
		{
			// Hidden from binding so bound views show each counter once, through the nullable
			// property.
			get { return this.GetInt16( Zaehler551FieldID ); }
		}

		/// <summary>
		/// Zaehler552.
		/// </summary>
		public short? Zaehler552
		{
			get { return this.GetNullableInt16( Zaehler552FieldID ); }
			set { this[Zaehler552FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Zaehler552 data field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public short Zaehler552Value
		{
			get { return this.GetInt16( Zaehler552FieldID ); }
		}

		/// <summary>
		/// Zaehler553.
		/// </summary>
		public short? Zaehler553
		{
			get { return this.GetNullableInt16( Zaehler553FieldID ); }
			set { this[Zaehler553FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Zaehler553 data field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public short Zaehler553Value
		{
			get { return this.GetInt16( Zaehler553FieldID ); }
		}

		/// <summary>
		/// Zaehler554.
		/// </summary>
		public short? Zaehler554
		{
			get { return this.GetNullableInt16( Zaehler554FieldID ); }
			set { this[Zaehler554FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Zaehler554 data field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public short Zaehler554Value
		{
			get { return this.GetInt16( Zaehler554FieldID ); }
		}

		/// <summary>
		/// Zaehler555.
		/// </summary>
		public short? Zaehler555
		{
			get { return this.GetNullableInt16( Zaehler555FieldID ); }
			set { this[Zaehler555FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Zaehler555 data field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public short Zaehler555Value
		{
			get { return this.GetInt16( Zaehler555FieldID ); }
		}

		/// <summary>
		/// Zaehler556.
		/// </summary>
		public short? Zaehler556
		{
			get { return this.GetNullableInt16( Zaehler556FieldID ); }
			set { this[Zaehler556FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Zaehler556 data field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public short Zaehler556Value
		{
			get { return this.GetInt16( Zaehler556FieldID ); }
		}

		/// <summary>
		/// Zaehler557.
		/// </summary>
		public short? Zaehler557
		{
			get { return this.GetNullableInt16( Zaehler557FieldID ); }
			set { this[Zaehler557FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Zaehler557 data field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public short Zaehler557Value
		{
			get { return this.GetInt16( Zaehler557FieldID ); }
		}

		/// <summary>
		/// Zaehler559.
		/// </summary>
		public short? Zaehler559
		{
			get { return this.GetNullableInt16( Zaehler559FieldID ); }
			set { this[Zaehler559FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Zaehler559 data field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public short Zaehler559Value
		{
			// Counter fields are short, so values above 32767 cannot be stored.
			get { return this.GetInt16( Zaehler559FieldID ); }
		}

		/// <summary>
		/// Timestamp.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public byte[] Timestamp
		{
			// Database-supplied row timestamp, kept with the item and hidden from binding.
			get { return this.GetBytes( TimestampFieldID ); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>Gets the type of the entity.</summary>
		/// <value>An instance of the <see cref="T:System.Type" /> class.</value>
		public override Type EntityType
		{
			get { return typeof( EdiImportVDASatz559Item); }
		}

		/// <summary>
		/// Creates a new instance of the EdiImportVDASatz559Item entity.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <returns>An instance of the EdiImportVDASatz559Item entity</returns>
		public static EdiImportVDASatz559Item Create( IEntityAdapter adapter )
		{
			// Returns an unsaved item with only the adapter set.
			EdiImportVDASatz559Item newEdiImportVDASatz559 = new EdiImportVDASatz559Item();
			newEdiImportVDASatz559.Adapter = adapter;
			return newEdiImportVDASatz559;
		}

		/// <summary>
		/// Fetches an EdiImportVDASatz559Item by its primary key.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="id">The id of the entity to fetch.</param>
		/// <returns>An instance of the EdiImportVDASatz559Item entity.</returns>
		public static EdiImportVDASatz559Item Fetch( IEntityAdapter adapter, int id)
		{
			// Committed-read shortcut for the keyed fetch.
			return EdiImportVDASatz559Item.Fetch( adapter, id, false );
		}

		/// <summary>
		/// Fetches an EdiImportVDASatz559Item by its primary key.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="id">The id of the entity to fetch.</param>
		/// <param name="uncommittedSnapshot">True to fetch uncommitted changes (dirty read), false otherwise.</param>
		/// <returns>An instance of the EdiImportVDASatz559Item entity.</returns>
		public static EdiImportVDASatz559Item Fetch( IEntityAdapter adapter, int id, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			// Dirty-read flag, passed to the adapter together with the Id clause.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter( EdiImportVDASatz559Item.IdFieldID, id );
			return EdiImportVDASatz559Item.Fetch( adapter, parameters );
		}

		/// <summary>
		/// Fetches an EdiImportVDASatz559Item by its primary key.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="parameters">The parameters used to filter the query.</param>
		/// <returns>An instance of the EdiImportVDASatz559Item entity.</returns>
		public static EdiImportVDASatz559Item Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			// Shared end point of the keyed fetches; a custom list can filter on other fields.
			return adapter.Fetch<EdiImportVDASatz559Item>( parameters );
		}

		/// <summary>
		/// Attempts to delete an EdiImportVDASatz559Item from the database.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="id">The id of the EdiImportVDASatz559Item to delete from the database.</param>
		/// <returns>True if the delete succeeded, false otherwise.</returns>
		public static bool Delete( IEntityAdapter adapter, int id)
		{
			// Only Id is set; that is all the delete needs to find the row.
			EdiImportVDASatz559Item tempEdiImportVDASatz559 = new EdiImportVDASatz559Item();
			tempEdiImportVDASatz559.Id = id;
			// Returns false on failure instead of throwing.
			return adapter.TryDelete( tempEdiImportVDASatz559 ).IsSucceeded;
		}

		/// <summary>
		/// Overridden to update the base constraints on child items.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{
		}
	}
}
