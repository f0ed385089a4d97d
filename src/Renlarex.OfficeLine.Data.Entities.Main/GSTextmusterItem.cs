using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// A strong-named, <see cref="Component"/> based implementation of a GSTextmusterItem.
	/// </summary>
	[Serializable]
	public class GSTextmusterItem : EntityItem
	{
		/// <summary>
		/// Provides the identifier for the <see cref="Muster"/> field.
		/// </summary>
		public const String MusterFieldID = "Muster";

		/// <summary>
		/// Provides the identifier for the <see cref="Mandant"/> field.
		/// </summary>
		public const String MandantFieldID = "Mandant";

		/// <summary>
		/// Provides the identifier for the <see cref="Art"/> field.
		/// </summary>
		public const String ArtFieldID = "Art";

		/// <summary>
		/// Provides the identifier for the <see cref="Timestamp"/> field.
		/// </summary>
		public const String TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initialize a new instance of the <see cref="GSTextmusterItem"/> class.
		/// </summary>
		public GSTextmusterItem() {}
		
		/// <summary>
		/// Initialize a new instance of the <see cref="GSTextmusterItem"/> class.
		/// </summary>
		/// <param name="muster">The value of the field <b>Muster</b></param>
		/// <param name="mandant">The value of the field <b>Mandant</b></param>
		public GSTextmusterItem( 
			System.String muster
			,System.Int16 mandant
		)
		{
			// Muster and Mandant together form the key that Fetch, Delete and FindItem match on,
			// so both are set here and no other field is.
			Muster = muster;
			Mandant = mandant;
		}
		
		/// <summary>
		/// Initialize a new instance of the <see cref="GSTextmusterItem"/> class.
		/// </summary>
		/// <param name="source">The <see cref="GSTextmusterItem"/> instance to copy.</param>
		public GSTextmusterItem(GSTextmusterItem source) 
		{
			// Clone copies the field values of source into this new instance; the adapter is not
			// passed along here, so a copy made this way has none unless one is assigned later.
			Clone(source);
		}
		
		/// <summary>
		/// Gets or sets the value of the field <b>Muster</b>.
		/// </summary>
		/// <value>A <b>System.String</b> that represents the value of the field.</value>
		public System.String Muster
		{
			// The key field is read with GetString rather than GetNullableString, because every
			// other lookup depends on the key having a value.
			get { return GetString(MusterFieldID); }
			set { this[MusterFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the field <b>Mandant</b>.
		/// </summary>
		/// <value>A <b>System.Int16</b> that represents the value of the field.</value>
		public System.Int16 Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the field <b>Art</b>.
		/// </summary>
		/// <value>A <b>System.Int16</b> that represents the value of the field.</value>
		public System.Int16 Art
		{
			get { return GetInt16(ArtFieldID); }
			set { this[ArtFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the field <b>Timestamp</b>.
		/// </summary>
		/// <value>A <b>System.Byte[]</b> that represents the value of the field.</value>
		[Browsable(false)]
		[HiddenForDataBinding]
		public System.Byte[] Timestamp
		{
			// The timestamp is hidden from browsing and data binding so that user interface code
			// cannot edit it; it is set through the adapter when the record is read.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Gets the subclass type of the <see cref="EntityItem"/>-class.
		/// </summary>
		public override Type EntityType
		{ 
			get { return typeof(GSTextmusterItem); }
		}
		/// <summary>
		/// Creates an instance of the <see cref="GSTextmusterItem"/> entity.
		/// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> containing the entity.</param>
		/// <param name="muster">The value of the field <b>Muster</b></param>
		/// <param name="mandant">The value of the field <b>Mandant</b></param>
		public static GSTextmusterItem Create(
            IEntityAdapter adapter
            ,System.String muster
			,System.Int16 mandant
		)
		{
			// The adapter is attached only here; an item made with the plain constructors has no
			// adapter until one is assigned.
			return new GSTextmusterItem(
				muster
				,mandant
			) { Adapter = adapter };
		}
		
		/// <summary>
		/// Fetchs the <see cref="GSTextmusterItem"/> entity using the specified constraint parameters.
		/// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> containing the entity.</param>
		/// <param name="muster">The value of the field <b>Muster</b></param>
		/// <param name="mandant">The value of the field <b>Mandant</b></param>
		public static GSTextmusterItem Fetch(
            IEntityAdapter adapter
            ,System.String muster
			,System.Int16 mandant
		)
		{
			// A fetch by key defaults to uncommittedSnapshot false, so the plain overload reads
			// only committed data.
			return Fetch(adapter, muster, mandant, false);
		}
		
		/// <summary>
		/// Fetchs the <see cref="GSTextmusterItem"/> entity using the specified constraint parameters.
		/// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> containing the entity.</param>
		/// <param name="muster">The value of the field <b>Muster</b></param>
		/// <param name="mandant">The value of the field <b>Mandant</b></param>
		/// <param name="uncommittedSnapshot">The value of the field the value for the UncommittedSnapshot field in the QueryParameterList.</param>
		public static GSTextmusterItem Fetch(
            IEntityAdapter adapter
            ,System.String muster
			,System.Int16 mandant
			,System.Boolean uncommittedSnapshot			
		)
		{
		    var parameterList = new QueryParameterList
            {
                UncommittedSnapshot = uncommittedSnapshot
            };
		    // Both key parts are added as clause parameters, so the query matches one record per
		    // text template and client; a null muster is passed on as is.
		    parameterList.AddClauseParameter(MusterFieldID, muster);
			parameterList.AddClauseParameter(MandantFieldID, mandant);
            // The constraint overloads all end here, so any change to how an item is read belongs
            // in this one method.
            return Fetch(adapter, parameterList);
		}
		
		/// <summary>
		/// Fetchs the <see cref="GSTextmusterItem"/> entity using the specified query parameters.
		/// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> containing the entity.</param>
		/// <param name="parameters">The query parameters.</param>
		public static GSTextmusterItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// What comes back when no row matches is decided by the adapter's Fetch, not by this
			// class.
			return adapter.Fetch<GSTextmusterItem>(parameters);
		}
		
		/// <summary>
		/// Deletes a <see cref="GSTextmusterItem"/> entity using the specified constraint parameters.
		/// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> containing the entity.</param>
		/// <param name="muster">The value of the field <b>Muster</b></param>
		/// <param name="mandant">The value of the field <b>Mandant</b></param>
		public static Boolean Delete(
            IEntityAdapter adapter,
            System.String muster
			,System.Int16 mandant
		)
		{
			// Delete needs only the key, so a value object with just Muster and Mandant set is
			// enough to identify the row; no Timestamp is set on it.
			GSTextmusterItem valueObject = new GSTextmusterItem(
				muster
				,mandant
			);
			// TryDelete reports the outcome instead of throwing, and only IsSucceeded is returned,
			// so the caller cannot tell a missing row from any other failure.
			return adapter.TryDelete(valueObject).IsSucceeded;
		}
		
		/// <summary>
		/// Gets called when entity data is going to be updated by child entities.
		/// </summary>
		/// <param name="childEntity">The child entity that provides updated data.</param>
		/// <remarks>
		/// Derived classes can override this methods to recalculate fields in the entity, that maybe are linked to other fields
		/// in a child entity or a related item.
		/// </remarks>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
        {

        }
    }
}
