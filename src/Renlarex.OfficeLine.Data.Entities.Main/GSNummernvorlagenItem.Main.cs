using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// This type represents a typed EntityItem of the EntitySet GSNummernvorlagenSet.
    /// <para> Eine Nummernvorlage in OLCustom.</para>
    /// </summary>
    [Serializable]
    public class GSNummernvorlagenItem : EntityItem
    {
        #region Private Fields
        /// <summary>
        /// Field identifier for field:  Vorlage
        /// </summary>
        public const string VorlageFieldID = "Vorlage";

        /// <summary>
        /// Field identifier for field:  Mandant
        /// </summary>
        public const string MandantFieldID = "Mandant";

        /// <summary>
        /// Field identifier for field:  Art
        /// </summary>
        public const string ArtFieldID = "Art";

        /// <summary>
        /// Field identifier for field:  Timestamp
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        #endregion
        #region Constructors

        /// <summary>
        /// Initializes a new instance of the GSNummernvorlagenItem class.
        /// </summary>
        public GSNummernvorlagenItem()
        {
        }

        /// <summary>
        /// Initializes a new instance of the GSNummernvorlagenItem class with the specified key.
        /// </summary>
        public GSNummernvorlagenItem(System.String  vorlage, System.Int16  mandant)
        {
            // Both key fields are set here because Create and Delete build items through this
            // constructor and depend on the key being present.
            Vorlage = vorlage;
            Mandant = mandant;
        }

        /// <summary>
        /// Initializes a new instance of the GSNummernvorlagenItem class by copying all properties from a given <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.GSNummernvorlagenItem"/> instance.
        /// </summary>
        /// <param name="source">The source instance.</param>
        public GSNummernvorlagenItem(GSNummernvorlagenItem source)
        {
            // Copies every field from source, including the key and Timestamp, so the copy
            // identifies the same database row.
            Clone(source);
        }
        #endregion

        #region Properties

        /// <summary>
        /// Gets or sets the value of the Vorlage property, map to database field GSNummernvorlagen.Vorlage(Required).
        /// <para> Name der Vorlage.</para>
        /// <para> Required property.</para>
        /// </summary>
        /// <value>The value of the Vorlage property.</value>
        public System.String  Vorlage
        {
            // Vorlage is one half of the primary key, together with Mandant.
            get { return GetString(VorlageFieldID); }
            set { this[VorlageFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the value of the Mandant property, map to database field GSNummernvorlagen.Mandant(Required).
        /// <para> Mandant.</para>
        /// <para> Required property.</para>
        /// </summary>
        /// <value>The value of the Mandant property.</value>
        public System.Int16  Mandant
        {
            // Mandant is stored as Int16, so company numbers above 32767 cannot be represented
            // here.
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the value of the Art property, map to database field GSNummernvorlagen.Art(Required).
        /// <para> Nummernkreisart.</para>
        /// <para>GSTypNumkreisart Values: Ktr=1, Kst=4, Bch=5, EUR=6, Ps=7, zeNu=11, Rent=13, Inv=14, MDat=18, KtSi=99, KtoK=100, SH=101, BKtr=102, OPl=103, BNO=104 </para>
        /// <para>Required property.</para>
        /// </summary>
        /// <value>The value of the Art property.</value>
        public System.Int16  Art
        {
            // Art holds a GSTypNumkreisart code; the listed values are sparse, so the numbers
            // cannot be treated as a contiguous range.
            get { return GetInt16(ArtFieldID); }
            set { this[ArtFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the value of the Timestamp property, map to database field GSNummernvorlagen.Timestamp(Optional).
        /// <para> DB-Trackingspalte.</para>
        /// </summary>
        /// <value>The value of the Timestamp property.</value>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public System.Byte[]  Timestamp
        {
            // Timestamp is the row version the database maintains; it is hidden from data binding
            // so user interfaces do not show or edit it.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        /// <summary>
        /// Gets the type of the GSNummernvorlagenItem.
        /// </summary>
        /// <value>The <see cref="Type"/> of the <see cref="GSNummernvorlagenItem"/>.</value>
        public override Type EntityType
        {
            get
            {
                // Must return this class, matching the type GSNummernvorlagenSet reports for its
                // items.
                return typeof(GSNummernvorlagenItem);
            }
        }

        #endregion


        #region CRUD Functions

        /// <summary>
        /// Creates a new instance of the GSNummernvorlagenItem class.
        /// </summary>
        /// <param name="adapter">The adapter the instance should get bound to.</param>
        /// <param name="vorlage">The Vorlage.</param>
        /// <param name="mandant">The Mandant.</param>
        /// <returns>
        /// A <see cref="GSNummernvorlagenItem"/>.
        /// </returns>
        public static GSNummernvorlagenItem Create(IEntityAdapter adapter, System.String  vorlage, System.Int16  mandant)
        {
            // The new item exists only in memory; it reaches the database only when it is later
            // saved through the adapter it is bound to here.
            GSNummernvorlagenItem newItem = new GSNummernvorlagenItem(vorlage, mandant);
            // Binding the adapter here lets the caller save the item without passing the adapter
            // again.
            newItem.Adapter = adapter;
            return newItem;
        }

        /// <summary>
        /// Fetch a typed GSNummernvorlagenItem.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <returns>
        /// A <see cref="GSNummernvorlagenItem"/> typed instance.
        /// </returns>
        public static GSNummernvorlagenItem Fetch(IEntityAdapter adapter, System.String  vorlage, System.Int16  mandant)
        {
            // Passing false means this overload never returns data from transactions that have not
            // yet committed.
            return GSNummernvorlagenItem.Fetch(adapter, vorlage, mandant, false);
        }

        /// <summary>
        /// Fetch a typed GSNummernvorlagenItem.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="uncommittedSnapshot"><b>True</b> if the result can contain data from transactions that are not already committed.</param>
        /// <param name="vorlage">The Vorlage.</param>
        /// <param name="mandant">The Mandant.</param>
        /// <returns>
        /// A <see cref="GSNummernvorlagenItem"/> typed instance.
        /// </returns>
        public static GSNummernvorlagenItem Fetch(IEntityAdapter adapter, System.String  vorlage, System.Int16  mandant, bool uncommittedSnapshot)
        {
            // Both key fields go into the clause, so at most one row can match.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(VorlageFieldID, vorlage);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return GSNummernvorlagenItem.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetch a typed set of GSNummernvorlagenSet items, returned as the real type (<see cref="GSNummernvorlagenItem"/>).
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="parameters">The QueryParameterList for the item.</param>
        /// <returns>
        /// A <see cref="GSNummernvorlagenItem"/> typed instance, or null if the primary key does not exist.
        /// </returns>
        public static GSNummernvorlagenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Returns null when no row has this key, so callers must check the result before using
            // it.
            return adapter.Fetch<GSNummernvorlagenItem>(parameters);
        }

        /// <summary>
        /// Deletes the GSNummernvorlagenItem with the specified primary key from the database.
        /// </summary>
        /// <param name="adapter">The adapter, the instances belongs to.</param>
        /// <param name="vorlage">The Vorlage.</param>
        /// <param name="mandant">The Mandant.</param>
        /// <returns>
        /// True if the deletion was successful, false if not.
        /// </returns>
        public static bool Delete(IEntityAdapter adapter, System.String  vorlage, System.Int16  mandant)
        {
            // A temporary item carrying only the key is enough to address the row; no fetch is
            // done beforehand, so the other fields stay empty.
            GSNummernvorlagenItem tempItem = new GSNummernvorlagenItem(vorlage, mandant);
            // Failure is reported as false rather than an exception, for example when no row with
            // this key exists.
            return adapter.TryDelete(tempItem).IsSucceeded;
        }
        #endregion

        #region Update Function

        /// <summary>
        /// Performs checks by the constrains in the EntitySet before the update gets performed.
        /// </summary>
        /// <param name="childEntity">The child entity.</param>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

        #endregion

    }
}
