using System;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <seealso cref="BuchungserfassungPeriodikItem"/>
	[Serializable]
	public class BuchungserfassungPeriodikItem : EntityItem
	{
    	#region Public constants
		/// <summary>
		/// The constant of field <c>ID</c>.
		/// </summary>
		public const string IDFieldID = "ID";
		/// <summary>
		/// The constant of field <c>Mandant</c>.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// The constant of field <c>Beginn</c>.
		/// </summary>
		public const string BeginnFieldID = "Beginn";
		/// <summary>
		/// The constant of field <c>Ende</c>.
		/// </summary>
		public const string EndeFieldID = "Ende";
		/// <summary>
		/// The constant of field <c>Periodik</c>.
		/// </summary>
		public const string PeriodikFieldID = "Periodik";
		/// <summary>
		/// The constant of field <c>Gruppe</c>.
		/// </summary>
		public const string GruppeFieldID = "Gruppe";
		/// <summary>
		/// The constant of field <c>Sperre</c>.
		/// </summary>
		public const string SperreFieldID = "Sperre";
		/// <summary>
		/// The constant of field <c>Belegdatum</c>.
		/// </summary>
		public const string BelegdatumFieldID = "Belegdatum";
		/// <summary>
		/// The constant of field <c>Belegnummer</c>.
		/// </summary>
		public const string BelegnummerFieldID = "Belegnummer";
		/// <summary>
		/// The constant of field <c>OpNummer</c>.
		/// </summary>
		public const string OpNummerFieldID = "OpNummer";
		/// <summary>
		/// The constant of field <c>Buchungsbetrag</c>.
		/// </summary>
		public const string BuchungsbetragFieldID = "Buchungsbetrag";
		/// <summary>
		/// The constant of field <c>Betrag</c>.
		/// </summary>
		public const string BetragFieldID = "Betrag";
		/// <summary>
		/// The constant of field <c>AkzSoll</c>.
		/// </summary>
		public const string AkzSollFieldID = "AkzSoll";
		/// <summary>
		/// The constant of field <c>AkzHaben</c>.
		/// </summary>
		public const string AkzHabenFieldID = "AkzHaben";
		/// <summary>
		/// The constant of field <c>Timestamp</c>.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
        /// <summary>
        /// Creates a new instance of BuchungserfassungPeriodikItem.
        /// </summary>
		public BuchungserfassungPeriodikItem() : base() {}
        
		/// <summary>
		/// Creates a new instance of BuchungserfassungPeriodikItem with specified parameters.
		/// </summary>
		/// <param name="iD">
		/// The new value for the property <see cref="BuchungserfassungPeriodikItem.ID" />.
		/// </param>
		/// <param name="mandant">
		/// The new value for the property <see cref="BuchungserfassungPeriodikItem.Mandant" />.
		/// </param>
		public BuchungserfassungPeriodikItem(Int32 iD, Int16 mandant) : base()
		{
			// For properties that don't allow null values.
			ID = iD;
			// ID and Mandant together form the key that Fetch, FindItem and Delete match on, so
			// both must be set before the item can be found or removed.
			Mandant = mandant;
		}

		/// <summary>
		/// Creates a new instance of BuchungserfassungPeriodikItem as a clone of specified source instance.
		/// </summary>
		/// <param name="source">The BuchungserfassungPeriodikItem to be cloned.</param> 
		public BuchungserfassungPeriodikItem(BuchungserfassungPeriodikItem source) : base()
		{
			// Clone copies every field, including both key fields and Timestamp.
			Clone(source);
			// ID is reset to 0 so the copy no longer carries the source's ID. Only Mandant of the
			// key survives, which keeps the clone from addressing the same stored recurring
			// booking as the source.
			ID = 0;
		}
		#endregion

		#region Public members
		/// <summary>
		/// Gets or sets the value of the unique property that corresponds to field ID.
		/// </summary>
		public Int32 ID { get { return GetInt32(IDFieldID); } set { this[IDFieldID] = value; } }
		/// <summary>
		/// Gets or sets the value of the unique property that corresponds to field Mandant.
		/// </summary>
		public Int16 Mandant { get { return GetInt16(MandantFieldID); } set { this[MandantFieldID] = value; } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Beginn.
		/// </summary>
		public Int32? Beginn { get { return GetNullableInt32(BeginnFieldID); } set { this[BeginnFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Beginn.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int32 BeginnValue { get { return GetInt32(BeginnFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Ende.
		/// </summary>
		public Int32? Ende { get { return GetNullableInt32(EndeFieldID); } set { this[EndeFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Ende.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int32 EndeValue { get { return GetInt32(EndeFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Periodik.
		/// </summary>
		public Int16? Periodik { get { return GetNullableInt16(PeriodikFieldID); } set { this[PeriodikFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Periodik.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 PeriodikValue { get { return GetInt16(PeriodikFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Gruppe.
		/// </summary>
		public String Gruppe { get { return GetNullableString(GruppeFieldID); } set { this[GruppeFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Gruppe.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String GruppeValue { get { return GetString(GruppeFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Sperre.
		/// </summary>
		public Boolean Sperre { get { return Convert.ToBoolean(GetInt16(SperreFieldID)); } set { this[SperreFieldID] = value? (Int16)(-1) : (Int16)(0); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Belegdatum.
		/// </summary>
		public Boolean Belegdatum { get { return Convert.ToBoolean(GetInt16(BelegdatumFieldID)); } set { this[BelegdatumFieldID] = value? (Int16)(-1) : (Int16)(0); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Belegnummer.
		/// </summary>
		public String Belegnummer { get { return GetNullableString(BelegnummerFieldID); } set { this[BelegnummerFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Belegnummer.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String BelegnummerValue { get { return GetString(BelegnummerFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field OpNummer.
		/// </summary>
		public String OpNummer { get { return GetNullableString(OpNummerFieldID); } set { this[OpNummerFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field OpNummer.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String OpNummerValue { get { return GetString(OpNummerFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Buchungsbetrag.
		/// </summary>
		public Int16? Buchungsbetrag { get { return GetNullableInt16(BuchungsbetragFieldID); } set { this[BuchungsbetragFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Buchungsbetrag.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 BuchungsbetragValue { get { return GetInt16(BuchungsbetragFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Betrag.
		/// </summary>
		public Decimal? Betrag { get { return GetNullableDecimal(BetragFieldID); } set { this[BetragFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field Betrag.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal BetragValue { get { return GetDecimal(BetragFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field AkzSoll.
		/// </summary>
		public String AkzSoll { get { return GetNullableString(AkzSollFieldID); } set { this[AkzSollFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field AkzSoll.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String AkzSollValue { get { return GetString(AkzSollFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field AkzHaben.
		/// </summary>
		public String AkzHaben { get { return GetNullableString(AkzHabenFieldID); } set { this[AkzHabenFieldID] = value; } }
		/// <summary>
		/// Gets the value of the property that corresponds to field AkzHaben.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String AkzHabenValue { get { return GetString(AkzHabenFieldID); } }
		/// <summary>
		/// Gets or sets the value of the property that corresponds to field Timestamp.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Byte[] Timestamp { get { return GetBytes(TimestampFieldID); } set { this[TimestampFieldID] = value; } }
		#endregion
		#region Public static methods

        /// <summary>
        /// Gets the type of this entity item.
        /// </summary>
        public override Type EntityType { get { return typeof(BuchungserfassungPeriodikItem); } }

		/// <summary>
		/// Creates a new instance of <see cref="BuchungserfassungPeriodikItem" /> attached to specified
		/// <see cref="IEntityAdapter" />.
		/// </summary>
		/// <param name="adapter">
		/// The <see cref="IEntityAdapter" /> used to get services of construction.
		/// </param>
		/// <param name="iD">
		/// The new value for the property <see cref="BuchungserfassungPeriodikItem.ID" />.
		/// </param>
		/// <param name="mandant">
		/// The new value for the property <see cref="BuchungserfassungPeriodikItem.Mandant" />.
		/// </param>
		/// <returns>The new instance of <see cref="BuchungserfassungPeriodikItem" />.</returns>
		public static BuchungserfassungPeriodikItem Create(IEntityAdapter adapter, Int32 iD, Int16 mandant)
		{
			// The adapter is attached after the constructor has set ID and Mandant. Passing 0 as
			// ID gives the same key state as a fresh clone.
			return new BuchungserfassungPeriodikItem(iD, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Reads an instance of <see cref="BuchungserfassungPeriodikItem" /> from database.
		/// </summary>
		/// <param name="adapter">
		/// The <see cref="IEntityAdapter" /> used to get services of data access.
		/// </param>
		/// <param name="iD">
		/// The value of <see cref="BuchungserfassungPeriodikItem.ID" /> used to find the entity.
		/// </param>
		/// <param name="mandant">
		/// The value of <see cref="BuchungserfassungPeriodikItem.Mandant" /> used to find the entity.
		/// </param>
		/// <returns>
		/// The unique instance <see cref="BuchungserfassungPeriodikItem" />, if find by
		/// <c>ID, Mandant</c> is successful; or <c>null</c> if there is no entity matched.
		/// </returns>
		public static BuchungserfassungPeriodikItem Fetch(IEntityAdapter adapter, Int32 iD, Int16 mandant)
		{
			// This overload always reads without uncommitted snapshot mode.
			return Fetch(adapter, iD, mandant, false);
		}

		/// <summary>
		/// Reads an instance of <see cref="BuchungserfassungPeriodikItem" /> from database.
		/// </summary>
		/// <param name="adapter">
		/// The <see cref="IEntityAdapter" /> used to get services of data access.
		/// </param>
		/// <param name="iD">
		/// The value of <see cref="BuchungserfassungPeriodikItem.ID" /> used to find the entity.
		/// </param>
		/// <param name="mandant">
		/// The value of <see cref="BuchungserfassungPeriodikItem.Mandant" /> used to find the entity.
		/// </param>
		/// <param name="uncommittedSnapshot">
		/// The value that determines how to perform fetch in uncommitted read.
		/// </param>
		/// <returns>
		/// The unique instance <see cref="BuchungserfassungPeriodikItem" />, if find by
		/// <c>ID, Mandant</c> is successful; or <c>null</c> if there is no entity matched.
		/// </returns>
		public static BuchungserfassungPeriodikItem Fetch(IEntityAdapter adapter, Int32 iD, Int16 mandant, Boolean uncommittedSnapshot)
		{	
			// The snapshot flag rides on the parameter list and reaches the adapter together with
			// the clauses.
			QueryParameterList parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter(IDFieldID, iD);
			// The read matches on both ID and Mandant, so an ID looked up under the wrong client
			// yields null rather than another client's booking.
			parameters.AddClauseParameter(MandantFieldID, mandant);
			// This delegates to the single adapter read used by every key-based Fetch of this
			// type.
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Reads an instance of <see cref="BuchungserfassungPeriodikItem" /> from database.
		/// </summary>
		/// <param name="adapter">
		/// The <see cref="IEntityAdapter" /> used to get services of data access.
		/// </param>
		/// <param name="parameters">
		/// The parameters that determine how to perform fetch.
		/// </param>
		/// <returns>
		/// The unique instance <see cref="BuchungserfassungPeriodikItem" />, if find by the specified
		/// <see cref="QueryParameterList" /> is successful; or <c>null</c> if there is
		/// no entity matched.
		/// </returns>
		public static BuchungserfassungPeriodikItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter's result is returned unchanged: one item, or null when no row matches.
			return adapter.Fetch<BuchungserfassungPeriodikItem>(parameters);
		}

		/// <summary>
		/// Deletes a <see cref="BuchungserfassungPeriodikItem" /> from database.
		/// </summary>
		/// <param name="adapter">
		/// The <see cref="IEntityAdapter" /> used to get services of data access.
		/// </param>
		/// <param name="iD">
		/// The value of <see cref="BuchungserfassungPeriodikItem.ID" /> used to delete the entity.
		/// </param>
		/// <param name="mandant">
		/// The value of <see cref="BuchungserfassungPeriodikItem.Mandant" /> used to delete the entity.
		/// </param>
		/// <returns>
		/// <c>true</c> if a <see cref="BuchungserfassungPeriodikItem" /> with specified <c>ID, Mandant</c> is deleted; otherwise, <c>false</c>.
		/// </returns>
		public static Boolean Delete(IEntityAdapter adapter, Int32 iD, Int16 mandant)
		{
			// The item is built from the key only, without an adapter or other fields. Its sole
			// purpose is to tell TryDelete which row to remove.
			BuchungserfassungPeriodikItem target = new BuchungserfassungPeriodikItem(iD, mandant);
		    // Only the success flag of the delete result is returned. A missing row and a failed
		    // delete both show up as false.
		    return adapter.TryDelete(target).IsSucceeded;
		}
		#endregion
		
		#region Private members implements abstract EntityItem

		/// <summary>
		/// Updates specified constrained data.
		/// </summary>
		/// <param name="childEntity">
		/// The loaded instance of <see cref="IEntityItem" /> on server.
		/// </param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}

	/// <summary>
	/// A set of <see cref="BuchungserfassungPeriodikItem" /> objects.
	/// </summary>
	[Serializable]
	public class BuchungserfassungPeriodikSet : EntitySet<BuchungserfassungPeriodikItem>
	{
		#region Constructors

        /// <summary>
        /// Creates a new instance of BuchungserfassungPeriodikSet.
        /// </summary>
        public BuchungserfassungPeriodikSet() : base() { }
		#endregion

		#region Public members implements abstract interface IEntitySet implementations

        /// <summary>
        /// Gets the type of the entity set's items.
        /// </summary>
        public override Type EntityType { get { return typeof(BuchungserfassungPeriodikItem); } }
		#endregion

		#region Public static methods
		
		/// <summary>
		/// Reads all instances of <see cref="BuchungserfassungPeriodikItem" /> matched <see cref="BuchungserfassungPeriodikItem.Mandant" />
		/// from database.
		/// </summary>
		/// <param name="adapter">
		/// The <see cref="IEntityAdapter" /> used to get services of data access.
		/// </param>
		/// <param name="mandant">
		/// The value of <see cref="BuchungserfassungPeriodikItem.Mandant" /> which used to find the entities.
		/// </param>
		/// <returns>
		/// A <see cref="BuchungserfassungPeriodikSet" /> which has all found entities.
		/// </returns>
		public static BuchungserfassungPeriodikSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// The client-wide read defaults to no uncommitted snapshot.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Reads all instances of <see cref="BuchungserfassungPeriodikItem" /> matched <see cref="BuchungserfassungPeriodikItem.Mandant" />
		/// from database.
		/// </summary>
		/// <param name="adapter">
		/// The <see cref="IEntityAdapter" /> used to get services of data access.
		/// </param>
		/// <param name="mandant">
		/// The value of <see cref="BuchungserfassungPeriodikItem.Mandant" /> which used to find the entities.
		/// </param>
		/// <param name="uncommittedSnapshot">
		/// The value that determines how to perform fetch in uncommitted read.
		/// </param>
		/// <returns>
		/// A <see cref="BuchungserfassungPeriodikSet" /> which has all found entities.
		/// </returns>
		public static BuchungserfassungPeriodikSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
		{	
			QueryParameterList parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			// Filtering by Mandant alone returns every recurring booking of the client, whatever
			// its Beginn, Ende or Sperre values are. Any period or lock filtering is left to the
			// caller.
			parameters.AddClauseParameter(BuchungserfassungPeriodikItem.MandantFieldID, mandant);

			// This delegates to the parameter-list read, so client-wide reads and custom queries
			// share one path.
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Reads all instances of <see cref="BuchungserfassungPeriodikItem" /> from database.
		/// </summary>
		/// <param name="adapter">
		/// The <see cref="IEntityAdapter" /> used to get services of data access.
		/// </param>
		/// <param name="parameters">
		/// The parameters that determine how to perform fetch.
		/// </param>
		/// <returns>
		/// A <see cref="BuchungserfassungPeriodikSet" /> which has all found entities.
		/// </returns>
		public static BuchungserfassungPeriodikSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The whole set comes back from one adapter call.
			return adapter.Fetch<BuchungserfassungPeriodikSet>(parameters);
		}
		#endregion

		#region Public instance methods

		/// <summary>
		/// Returns the item which category that has <see cref="BuchungserfassungPeriodikItem.ID" /> <c>==</c>
		/// <paramref name="iD" />, <see cref="BuchungserfassungPeriodikItem.Mandant" /> <c>==</c>
		/// <paramref name="mandant" />.
		/// </summary>
		/// <param name="iD">
		/// The value to compare with <see cref="BuchungserfassungPeriodikItem.ID" /> to find the object.
		/// </param>
		/// <param name="mandant">
		/// The value to compare with <see cref="BuchungserfassungPeriodikItem.Mandant" /> to find the object.
		/// </param>
		/// <returns>
		/// The instance of <see cref="BuchungserfassungPeriodikItem" /> if found; or <c>null</c> if there
		/// is no match.
		/// </returns>
		public BuchungserfassungPeriodikItem FindItem(Int32 iD, Int16 mandant)
		{
			// FindItem works on the items already loaded in this set and never queries the
			// database.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(BuchungserfassungPeriodikItem.IDFieldID, iD);
			// Mandant is checked as well as ID, because a set loaded with custom parameters may
			// hold several clients.
			predicates.AddEquals(BuchungserfassungPeriodikItem.MandantFieldID, mandant);
		
			// The result is the first item matching both values, or null. Items produced by the
			// clone constructor all have ID 0, so among several unsaved clones only the first of a
			// client is found.
			return FindFirst(predicates);
		}
		#endregion
	}
}
