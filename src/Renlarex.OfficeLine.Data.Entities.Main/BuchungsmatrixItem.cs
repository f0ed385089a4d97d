using System;
using System.ComponentModel;
using System.Xml.Serialization;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main {
    /// <summary>
    /// A strongly typed entity for the Buchungsmatrix table.
    /// </summary>
    [Serializable()]
    public class BuchungsmatrixItem : EntityItem {

        /// <summary>
        /// The local field name for the <see cref="SollKto"/> field.
        /// </summary>
        public const string SollKtoFieldID = "SollKto";
        
        /// <summary>
        /// The local field name for the <see cref="SollArt"/> field.
        /// </summary>
        public const string SollArtFieldID = "SollArt";
        
        /// <summary>
        /// The local field name for the <see cref="HabenKto"/> field.
        /// </summary>
        public const string HabenKtoFieldID = "HabenKto";
        
        /// <summary>
        /// The local field name for the <see cref="HabenArt"/> field.
        /// </summary>
        public const string HabenArtFieldID = "HabenArt";
        
        /// <summary>
        /// The local field name for the <see cref="OpEingabe"/> field.
        /// </summary>
        public const string OpEingabeFieldID = "OpEingabe";
        
        /// <summary>
        /// The local field name for the <see cref="OpVzt"/> field.
        /// </summary>
        public const string OpVztFieldID = "OpVzt";
        
        /// <summary>
        /// The local field name for the <see cref="Saldovortrag"/> field.
        /// </summary>
        public const string SaldovortragFieldID = "Saldovortrag";
        
        /// <summary>
        /// The local field name for the <see cref="Summenvortrag"/> field.
        /// </summary>
        public const string SummenvortragFieldID = "Summenvortrag";
        
        /// <summary>
        /// The local field name for the <see cref="Steuerauswahl"/> field.
        /// </summary>
        public const string SteuerauswahlFieldID = "Steuerauswahl";
        
        /// <summary>
        /// The local field name for the <see cref="Steuervorschlag"/> field.
        /// </summary>
        public const string SteuervorschlagFieldID = "Steuervorschlag";
        
        /// <summary>
        /// The local field name for the <see cref="Anlagenbuchungen"/> field.
        /// </summary>
        public const string AnlagenbuchungenFieldID = "Anlagenbuchungen";
        
        /// <summary>
        /// The local field name for the <see cref="Beschreibung"/> field.
        /// </summary>
        public const string BeschreibungFieldID = "Beschreibung";
        
        /// <summary>
        /// The local field name for the <see cref="Benutzermeldung"/> field.
        /// </summary>
        public const string BenutzermeldungFieldID = "Benutzermeldung";
        
        /// <summary>
        /// The local field name for the <see cref="Buchungstext"/> field.
        /// </summary>
        public const string BuchungstextFieldID = "Buchungstext";
        
        /// <summary>
        /// The local field name for the <see cref="Timestamp"/> field.
        /// </summary>
        public const string TimestampFieldID = "Timestamp";
        
        /// <summary>
        /// Creates a new, empty entity instance.
        /// </summary>
        public BuchungsmatrixItem() : 
                base() {
        }

        /// <summary>
        /// Initializes a new <see cref="BuchungsmatrixItem"/> instance with required fields.
        /// </summary>
        public BuchungsmatrixItem(string sollKto, string sollArt, string habenKto, string habenArt, short opEingabe, bool saldovortrag) : 
                base() {
            // These six fields are the ones Fetch and Delete use to identify a row, so every one
            // must be set for a lookup to match.
            this.SollKto = sollKto;
            this.SollArt = sollArt;
            this.HabenKto = habenKto;
            this.HabenArt = habenArt;
            this.OpEingabe = opEingabe;
            // Goes through the Saldovortrag setter, so true is stored as -1 and false as 0.
            this.Saldovortrag = saldovortrag;
        }

        /// <summary>
        /// Clones the specified source instance into a new instance.
        /// </summary>
        /// <param name="source">The source.</param>
        public BuchungsmatrixItem(BuchungsmatrixItem source) : 
                base() {
            // Copies field values from the source; no adapter is attached here.
            this.Clone(source);
        }

        /// <summary>
        /// Gets or sets a value indicating the <c>SollKto</c> field.
        /// </summary>
        /// <value>System.String.</value>
		public string SollKto {
			// The six key fields use non-nullable getters because every matrix row is expected to
			// carry them.
			get { return this.GetString(SollKtoFieldID); }
			set { this[SollKtoFieldID] = value; }
		}	
        /// <summary>
        /// Gets or sets a value indicating the <c>SollArt</c> field.
        /// </summary>
        /// <value>System.String.</value>
		public string SollArt {
			get { return this.GetString(SollArtFieldID); }
			set { this[SollArtFieldID] = value; }
		}	
        /// <summary>
        /// Gets or sets a value indicating the <c>HabenKto</c> field.
        /// </summary>
        /// <value>System.String.</value>
		public string HabenKto {
			get { return this.GetString(HabenKtoFieldID); }
			set { this[HabenKtoFieldID] = value; }
		}	
        /// <summary>
        /// Gets or sets a value indicating the <c>HabenArt</c> field.
        /// </summary>
        /// <value>System.String.</value>
		public string HabenArt {
			get { return this.GetString(HabenArtFieldID); }
			set { this[HabenArtFieldID] = value; }
		}	
        /// <summary>
        /// Gets or sets a value indicating the <c>OpEingabe</c> field.
        /// </summary>
        /// <value>System.Int16.</value>
		public short OpEingabe {
			get { return this.GetInt16(OpEingabeFieldID); }
			set { this[OpEingabeFieldID] = value; }
		}		
        /// <summary>
        /// Gets or sets a value indicating the <c>OpVzt</c> field.
        /// </summary>
        /// <value>System.Boolean.</value>
		public bool OpVzt {
			// Any nonzero stored value reads as true; only 0 reads as false.
			get { return Convert.ToBoolean(this.GetInt16(OpVztFieldID)); }
			set {
                // True is stored as -1 and false as 0, the same convention as the other flag
                // columns.
                if (value == true) {
				    this[OpVztFieldID] = (short)(-1);
                } else {
				    this[OpVztFieldID] = (short)0;
                }
            }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Saldovortrag</c> field.
        /// </summary>
        /// <value>System.Boolean.</value>
		public bool Saldovortrag {
			// Part of the row key, so changing it on a loaded item changes which row the item
			// refers to.
			get { return Convert.ToBoolean(this.GetInt16(SaldovortragFieldID)); }
			set {
                // Stored as -1 for true and 0 for false; lookups on this field depend on that
                // encoding.
                if (value == true) {
				    this[SaldovortragFieldID] = (short)(-1);
                } else {
				    this[SaldovortragFieldID] = (short)0;
                }
            }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Summenvortrag</c> field.
        /// </summary>
        /// <value>System.Boolean.</value>
		public bool Summenvortrag {
			get { return Convert.ToBoolean(this.GetInt16(SummenvortragFieldID)); }
			set {
                // Same -1 and 0 encoding as Saldovortrag, but this flag is not part of the key.
                if (value == true) {
				    this[SummenvortragFieldID] = (short)(-1);
                } else {
				    this[SummenvortragFieldID] = (short)0;
                }
            }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Steuerauswahl</c> field.
        /// </summary>
        /// <value>System.Nullable{short}.</value>
		public System.Nullable<short> Steuerauswahl {
			get { return this.GetNullableInt16(SteuerauswahlFieldID); }
			set { this[SteuerauswahlFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>Steuerauswahl</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short SteuerauswahlValue {
			get { return this.GetInt16(SteuerauswahlFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Steuervorschlag</c> field.
        /// </summary>
        /// <value>System.String.</value>
		public string Steuervorschlag {
			get { return this.GetNullableString(SteuervorschlagFieldID); }
			set { this[SteuervorschlagFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>Steuervorschlag</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string SteuervorschlagValue {
			get { return this.GetString(SteuervorschlagFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Anlagenbuchungen</c> field.
        /// </summary>
        /// <value>System.Nullable{int}.</value>
		public System.Nullable<int> Anlagenbuchungen {
			get { return this.GetNullableInt32(AnlagenbuchungenFieldID); }
			set { this[AnlagenbuchungenFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>Anlagenbuchungen</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int AnlagenbuchungenValue {
			get { return this.GetInt32(AnlagenbuchungenFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Beschreibung</c> field.
        /// </summary>
        /// <value>System.String.</value>
		public string Beschreibung {
			get { return this.GetNullableString(BeschreibungFieldID); }
			set { this[BeschreibungFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>Beschreibung</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BeschreibungValue {
			get { return this.GetString(BeschreibungFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Benutzermeldung</c> field.
        /// </summary>
        /// <value>System.Nullable{int}.</value>
		public System.Nullable<int> Benutzermeldung {
			get { return this.GetNullableInt32(BenutzermeldungFieldID); }
			set { this[BenutzermeldungFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>Benutzermeldung</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int BenutzermeldungValue {
			get { return this.GetInt32(BenutzermeldungFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Buchungstext</c> field.
        /// </summary>
        /// <value>System.String.</value>
		public string Buchungstext {
			get { return this.GetNullableString(BuchungstextFieldID); }
			set { this[BuchungstextFieldID] = value; }
		}	
        /// <summary>
        /// A bindable representation of the <c>Buchungstext</c> field that does not raise an exception when the value is DBNull.
        /// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BuchungstextValue {
			get { return this.GetString(BuchungstextFieldID); }
		}
        /// <summary>
        /// Gets or sets a value indicating the <c>Timestamp</c> field.
        /// </summary>
        /// <value>System.Byte[].</value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp {
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
        /// <summary>
        /// Gets the entity type for this entity instance.
        /// </summary>
        /// <value>The type of the entity.</value>
        public override System.Type EntityType {
            get { return typeof(BuchungsmatrixItem); }
        }

        #region Object_Data_Provider

        /// <summary>
        /// Create a new <see cref="BuchungsmatrixItem"/> instance.
        /// </summary>
        public static BuchungsmatrixItem Create(IEntityAdapter adapter,
        string sollKto, 
        string sollArt, 
        string habenKto, 
        string habenArt, 
        short opEingabe, 
        bool saldovortrag) {
            // Builds the item with all six key fields set and attaches the adapter, ready to be
            // saved.
            return new BuchungsmatrixItem(sollKto, sollArt, habenKto, habenArt, opEingabe, saldovortrag) { Adapter = adapter };
        }

        /// <summary>
        /// Invokes <see cref="Fetch(IEntityAdapter, string, string, string, string, short, bool, bool)"/> with false for the uncommitted snapshot flag.
        /// </summary>
        /// <param name="adapter">The adapter to be used for data access.</param>
        public static BuchungsmatrixItem Fetch(IEntityAdapter adapter,
        string sollKto,
        string sollArt,
        string habenKto,
        string habenArt,
        short opEingabe,
        bool saldovortrag) {
            // Reads only committed data; pass true in the eight-argument overload to see
            // uncommitted changes inside a transaction.
            return BuchungsmatrixItem.Fetch(adapter, sollKto, sollArt, habenKto, habenArt, opEingabe, saldovortrag, false);
        }
        
        /// <summary>
        /// Fetches the <see cref="BuchungsmatrixItem"/> instance with the specified parameters.
        /// </summary>
        /// <param name="adapter">The adapter to be used for data access.</param>
        /// <param name="sollKto">The SollKto.</param>
        /// <param name="sollArt">The SollArt.</param>
        /// <param name="habenKto">The HabenKto.</param>
        /// <param name="habenArt">The HabenArt.</param>
        /// <param name="opEingabe">The OpEingabe.</param>
        /// <param name="saldovortrag">The Saldovortrag.</param>
        /// <param name="uncommittedSnapshot">When fetching in a transaction, indicates whether the query should return uncommitted data or not.</param>
        public static BuchungsmatrixItem Fetch(IEntityAdapter adapter,
        string sollKto, 
        string sollArt, 
        string habenKto, 
        string habenArt, 
        short opEingabe, 
        bool saldovortrag, 
        bool uncommittedSnapshot) {
            QueryParameterList args = new QueryParameterList();
            args.UncommittedSnapshot = uncommittedSnapshot;

            // All six key fields are added as clause parameters; leaving one out would widen the
            // match to several rows, while this single-item fetch expects one.
            args.AddClauseParameter(
                SollKtoFieldID,
                sollKto);

            args.AddClauseParameter(
                SollArtFieldID,
                sollArt);

            args.AddClauseParameter(
                HabenKtoFieldID,
                habenKto);

            args.AddClauseParameter(
                HabenArtFieldID,
                habenArt);

            args.AddClauseParameter(
                OpEingabeFieldID,
                opEingabe);

            // Passed as a bool, while the item setter writes the column as -1 or 0; how the
            // adapter converts it is decided outside this class.
            args.AddClauseParameter(
                SaldovortragFieldID,
                saldovortrag);

            return BuchungsmatrixItem.Fetch(adapter, args);
        }

        /// <summary>
        /// Fetches the data from an external store using the specified parameters.
        /// </summary>
        /// <param name="adapter">The adapter to be used for data access.</param>
        /// <param name="parameters">The parameters to be used to limit or otherwise augment the result set. To get all values, use an empty instance.</param>
        public static BuchungsmatrixItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            // The cast matches the generic argument; a query that matches nothing yields whatever
            // the adapter returns for no row.
            return (BuchungsmatrixItem)adapter.Fetch<BuchungsmatrixItem>(parameters);
        }

        /// <summary>
        /// Deletes the <see cref="BuchungsmatrixItem"/> instance with the specified parameters.
        /// </summary>
        /// <param name="adapter">The adapter to be used for data access.</param>
        /// <param name="sollKto">The SollKto.</param>
        /// <param name="sollArt">The SollArt.</param>
        /// <param name="habenKto">The HabenKto.</param>
        /// <param name="habenArt">The HabenArt.</param>
        /// <param name="opEingabe">The OpEingabe.</param>
        /// <param name="saldovortrag">The Saldovortrag.</param>
        public static bool Delete(IEntityAdapter adapter, string sollKto, string sollArt, string habenKto, string habenArt, short opEingabe, bool saldovortrag) {
            // The constructor sets only the six key fields, which is all the delete needs to
            // identify the row.
            BuchungsmatrixItem item = new BuchungsmatrixItem(sollKto, sollArt, habenKto, habenArt, opEingabe, saldovortrag);
            // Failure comes back in the Result rather than as an exception, so this returns false
            // for both a missing row and a refused delete.
            var result = adapter.TryDelete(item);
            return result.IsSucceeded;
        }
        #endregion //Object_Data_Provider

		#region Constrained

		/// <summary> 
		/// Updates the un-typed constrained data within the entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {
		}

		#endregion //Constrained
	}     
}
