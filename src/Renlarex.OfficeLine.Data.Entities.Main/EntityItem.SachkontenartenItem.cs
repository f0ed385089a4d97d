using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// The typed EntityItem generated for the <see cref="SachkontenartenItemFields"/> entity of the 'Renlarex.OfficeLine.Data.Entities.Main' entity model.
	/// </summary>
	[Serializable]
	public class SachkontenartenItem : EntityItem
	{
		/// <summary>System-unique Field-Id for the 'Kontengruppe' Field.</summary>
		public const string KontengruppeFieldID = "Kontengruppe";
		/// <summary>System-unique Field-Id for the 'Bezeichnung' Field.</summary>
		public const string BezeichnungFieldID = "Bezeichnung";
		/// <summary>System-unique Field-Id for the 'Kontenart' Field.</summary>
		public const string KontenartFieldID = "Kontenart";
		/// <summary>System-unique Field-Id for the 'Hauptgruppe' Field.</summary>
		public const string HauptgruppeFieldID = "Hauptgruppe";
		/// <summary>System-unique Field-Id for the 'Kostenrechnung' Field.</summary>
		public const string KostenrechnungFieldID = "Kostenrechnung";
		/// <summary>System-unique Field-Id for the 'Kostenplanung' Field.</summary>
		public const string KostenplanungFieldID = "Kostenplanung";
		/// <summary>System-unique Field-Id for the 'Saldovortrag' Field.</summary>
		public const string SaldovortragFieldID = "Saldovortrag";
		/// <summary>System-unique Field-Id for the 'Saldenliste' Field.</summary>
		public const string SaldenlisteFieldID = "Saldenliste";
		/// <summary>System-unique Field-Id for the 'Ordnung' Field.</summary>
		public const string OrdnungFieldID = "Ordnung";
		/// <summary>System-unique Field-Id for the 'Vorzeichentausch' Field.</summary>
		public const string VorzeichentauschFieldID = "Vorzeichentausch";
		/// <summary>System-unique Field-Id for the 'Attribut' Field.</summary>
		public const string AttributFieldID = "Attribut";
		/// <summary>System-unique Field-Id for the 'Timestamp' Field.</summary>
		public const string TimestampFieldID = "Timestamp";

		#region Constructors
		
		/// <summary>
		/// Initializes a new instance of the <see cref="T:Sachkontenarten"/> class.
		/// </summary>
		public SachkontenartenItem() : base()
		{}

		/// <summary>
		/// Initializes a new instance of the <see cref="T:Sachkontenarten"/> class.
		/// </summary>
		public SachkontenartenItem(string kontengruppe)
		{
			// Only the key field is set here; every other field stays unset until it is assigned
			// or loaded, so the nullable getters report null for them.
			Kontengruppe = kontengruppe;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="SachkontenartenItem"/> class based on the given <paramref name="source"/>. 
		/// </summary>
		/// <param name="source">The source.</param>
		public SachkontenartenItem(SachkontenartenItem source)
		{
			// The copy takes its field values from the given source through the base Clone rather
			// than by assigning each property, so fields added later are copied without changes
			// here.
			base.Clone(source);
		}
		#endregion

		#region Public Properties

		/// <summary>
		/// Gets or sets the Kontengruppe of this entity instance, which is a System.String. 
		/// </summary>
		public string Kontengruppe
		{
			// The key is read with the non-nullable getter, so it never yields null even when the
			// field is unset.
			get { return (string)GetString(KontengruppeFieldID); }
			set { this[KontengruppeFieldID] = value; }
		}

        /// <summary>
        /// Gets or sets the Bezeichnung of this entity instance, which is a System.String. 
        /// </summary>
        public string Bezeichnung
        {
            // The nullable getter keeps a database NULL distinct from an empty string; use
            // BezeichnungValue only for binding.
            get { return (string)GetNullableString(BezeichnungFieldID); }
            set { this[BezeichnungFieldID] = value; }
        }


        /// <summary>
        /// Gets the Bezeichnung of this entity instance, which is a System.String. 
        /// Its value does NOT respect NULL-states. This property should ONLY be used for
        /// data binding purposes. Implicitly getting database NULL as .NET null could break change tracking and
        /// inserts/updates not implementing POCO-constructs properly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable( false )]
        public string BezeichnungValue
        {
            // This reads the same field without keeping NULL apart, so callers cannot tell an
            // unset Bezeichnung from a stored value.
            get { return (string)GetString(BezeichnungFieldID); }
        }


        /// <summary>
        /// Gets or sets the Kontenart of this entity instance, which is a System.String. 
        /// </summary>
        public string Kontenart
        {
            // The nullable getter keeps a database NULL as null; KontenartValue below does not.
            get { return (string)GetNullableString(KontenartFieldID); }
            set { this[KontenartFieldID] = value; }
        }


        /// <summary>
        /// Gets the Kontenart of this entity instance, which is a System.String. 
        /// Its value does NOT respect NULL-states. This property should ONLY be used for
        /// data binding purposes. Implicitly getting database NULL as .NET null could break change tracking and
        /// inserts/updates not implementing POCO-constructs properly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable( false )]
        public string KontenartValue
        {
            get { return (string)GetString(KontenartFieldID); }
        }


        /// <summary>
        /// Gets or sets the Hauptgruppe of this entity instance, which is a System.String. 
        /// </summary>
        public string Hauptgruppe
        {
            // The nullable getter keeps a database NULL as null; HauptgruppeValue below does not.
            get { return (string)GetNullableString(HauptgruppeFieldID); }
            set { this[HauptgruppeFieldID] = value; }
        }


        /// <summary>
        /// Gets the Hauptgruppe of this entity instance, which is a System.String. 
        /// Its value does NOT respect NULL-states. This property should ONLY be used for
        /// data binding purposes. Implicitly getting database NULL as .NET null could break change tracking and
        /// inserts/updates not implementing POCO-constructs properly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable( false )]
        public string HauptgruppeValue
        {
            get { return (string)GetString(HauptgruppeFieldID); }
        }

		/// <summary>
		/// Gets or sets the Kostenrechnung of this entity instance, which is a System.Boolean, mapping on a Int16 field. 
		/// </summary>
		public bool Kostenrechnung
		{
			// Any nonzero stored value reads as true, so a -1 written here and a 1 written
			// elsewhere both come back as true.
			get { return Convert.ToBoolean(GetInt16(KostenrechnungFieldID)); }
			set 
			{ 
				// True is stored as -1 and false as 0, never 1, so other readers of the column
				// that compare against -1 keep matching.
				if(value == true)
					this[KostenrechnungFieldID] = (short)-1;
				else
					this[KostenrechnungFieldID] = (short)0;
			}
		}

		/// <summary>
		/// Gets or sets the Kostenplanung of this entity instance, which is a System.Boolean, mapping on a Int16 field. 
		/// </summary>
		public bool Kostenplanung
		{
			// Same mapping as Kostenrechnung: nonzero reads as true, and the setter writes -1 or
			// 0.
			get { return Convert.ToBoolean(GetInt16(KostenplanungFieldID)); }
			set 
			{ 
				if(value == true)
					this[KostenplanungFieldID] = (short)-1;
				else
					this[KostenplanungFieldID] = (short)0;
			}
		}

        /// <summary>
        /// Gets or sets the Saldovortrag of this entity instance, which is a System.Int16. 
        /// </summary>
        public Int16? Saldovortrag
        {
            // Null means the column holds NULL; SaldovortragValue reads the same field as a plain
            // Int16.
            get { return (Int16?)GetNullableInt16(SaldovortragFieldID); }
            set { this[SaldovortragFieldID] = value; }
        }


        /// <summary>
        /// Gets the Saldovortrag of this entity instance, which is a System.Int16. 
        /// Its value does NOT respect NULL-states. This property should ONLY be used for
        /// data binding purposes. Implicitly getting database NULL as .NET null could break change tracking and
        /// inserts/updates not implementing POCO-constructs properly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable( false )]
        public Int16 SaldovortragValue
        {
            // The plain getter does not keep NULL apart, so a NULL field is indistinguishable from
            // a stored value here.
            get { return (Int16)GetInt16(SaldovortragFieldID); }
        }


        /// <summary>
        /// Gets or sets the Saldenliste of this entity instance, which is a System.Int16. 
        /// </summary>
        public Int16? Saldenliste
        {
            // Null means the column holds NULL; SaldenlisteValue reads the same field without that
            // distinction.
            get { return (Int16?)GetNullableInt16(SaldenlisteFieldID); }
            set { this[SaldenlisteFieldID] = value; }
        }


        /// <summary>
        /// Gets the Saldenliste of this entity instance, which is a System.Int16. 
        /// Its value does NOT respect NULL-states. This property should ONLY be used for
        /// data binding purposes. Implicitly getting database NULL as .NET null could break change tracking and
        /// inserts/updates not implementing POCO-constructs properly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable( false )]
        public Int16 SaldenlisteValue
        {
            get { return (Int16)GetInt16(SaldenlisteFieldID); }
        }


        /// <summary>
        /// Gets or sets the Ordnung of this entity instance, which is a System.Int16. 
        /// </summary>
        public Int16? Ordnung
        {
            // Null means the column holds NULL; OrdnungValue reads the same field without that
            // distinction.
            get { return (Int16?)GetNullableInt16(OrdnungFieldID); }
            set { this[OrdnungFieldID] = value; }
        }


        /// <summary>
        /// Gets the Ordnung of this entity instance, which is a System.Int16. 
        /// Its value does NOT respect NULL-states. This property should ONLY be used for
        /// data binding purposes. Implicitly getting database NULL as .NET null could break change tracking and
        /// inserts/updates not implementing POCO-constructs properly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable( false )]
        public Int16 OrdnungValue
        {
            get { return (Int16)GetInt16(OrdnungFieldID); }
        }

		/// <summary>
		/// Gets or sets the Vorzeichentausch of this entity instance, which is a System.Boolean, mapping on a Int16 field. 
		/// </summary>
		public bool Vorzeichentausch
		{
			// Stored as Int16: the setter writes -1 for true and 0 for false, and any nonzero
			// value reads as true.
			get { return Convert.ToBoolean(GetInt16(VorzeichentauschFieldID)); }
			set 
			{ 
				if(value == true)
					this[VorzeichentauschFieldID] = (short)-1;
				else
					this[VorzeichentauschFieldID] = (short)0;
			}
		}

        /// <summary>
        /// Gets or sets the Attribut of this entity instance, which is a System.Int32. 
        /// </summary>
        public Int32? Attribut
        {
            // Null means the column holds NULL; AttributValue reads the same field as a plain
            // Int32.
            get { return (Int32?)GetNullableInt32(AttributFieldID); }
            set { this[AttributFieldID] = value; }
        }


        /// <summary>
        /// Gets the Attribut of this entity instance, which is a System.Int32. 
        /// Its value does NOT respect NULL-states. This property should ONLY be used for
        /// data binding purposes. Implicitly getting database NULL as .NET null could break change tracking and
        /// inserts/updates not implementing POCO-constructs properly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable( false )]
        public Int32 AttributValue
        {
            get { return (Int32)GetInt32(AttributFieldID); }
        }


        /// <summary>
        /// Gets or sets the Timestamp of this entity instance, which is a System.Byte[]. 
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public byte[] Timestamp
        {
            // Timestamp is hidden from binding and browsing; it is carried as raw bytes with the
            // record and not meant for editing in forms.
            get { return (byte[])GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

		#endregion

		#region Overrides
		/// <summary>
		/// Gets the type of entity this EntityItem instance is for.
		/// </summary>
		/// <value></value>
		public override Type EntityType
		{
			// The adapter uses this type to resolve the entity for fetches and deletes, so it must
			// name this class.
			get { return typeof(SachkontenartenItem); }
		}
		#endregion
		#region Static methods


		/// <summary>
		/// Creates a new <see cref="SachkontenartenItem"/> instance.
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="kontengruppe">Initializing Key property value.</param>
		/// <returns></returns>
		public static SachkontenartenItem Create(IEntityAdapter adapter, string kontengruppe)
		{
			// The adapter is attached here so that later adapter-based calls on the new item work;
			// the item is not yet stored.
			return new SachkontenartenItem(kontengruppe) { Adapter = adapter };
		}


		/// <summary>
		/// Fetches a single <see cref="SachkontenartenItem"/> instance identified by the given Key.
		/// </summary>
		/// <param name="adapter">Adapter.</param>
		/// <param name="kontengruppe">Initializing Key property value.</param>
		/// <returns>The <see cref="SachkontenartenItem"/> instance identified by the given primary key, or <c>null</c> 
		/// if no such instance exists.</returns>
		public static SachkontenartenItem Fetch(IEntityAdapter adapter, string kontengruppe)
		{
			// By default the lookup reads committed data only.
			return Fetch(adapter, kontengruppe, false);
		}


		/// <summary>
		/// Fetches a single <see cref="SachkontenartenItem"/> instance identified by the given Key.
		/// </summary>
		/// <param name="adapter">Adapter.</param>
		/// <param name="kontengruppe">Initializing Key property value.</param>
		/// <param name="uncommittedSnapshot">Whether to include uncommitted changes in the refresh.</param>
		/// <returns>The <see cref="SachkontenartenItem"/> instance identified by the given primary key, or <c>null</c> 
		/// if no such instance exists.</returns>
		public static SachkontenartenItem Fetch(IEntityAdapter adapter, string kontengruppe, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The key has one part, so one clause on Kontengruppe picks out at most one row.
			parameters.AddClauseParameter(KontengruppeFieldID, kontengruppe);
			return Fetch(adapter, parameters);
		}


		/// <summary>
		/// Fetches a new <see cref="SachkontenartenItem"/> instance using the given <paramref name="parameters"/>.
		/// </summary>
		/// <remarks>Be aware that more than one instance can be fetched with the given parameters. This 
		/// method simply returns the first item.</remarks>
		/// <param name="adapter">Adapter.</param>
		/// <param name="parameters">Parameters.</param>
		/// <returns>
		/// A <see cref="SachkontenartenItem"/> instance, or <c>null</c> if no matching instances were found.
		/// </returns>
		public static SachkontenartenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter returns the first match, or null when none matches.
			return adapter.Fetch<SachkontenartenItem>(parameters);
		}


		/// <summary>
		/// Deletes an Existing (in the database) <see cref="SachkontenartenItem"/> instance identified by the given Kontengruppe.
		/// </summary>
		/// <param name="adapter">Adapter.</param>
		/// <param name="kontengruppe">The Kontengruppe to identify the <see cref="SachkontenartenItem"/> by.</param>
		public static bool Delete(IEntityAdapter adapter, string kontengruppe)
		{
			// A new item carrying only the key serves as the delete target; no fetch happens
			// first, so other fields are never loaded.
			SachkontenartenItem instance = new SachkontenartenItem(kontengruppe);
			// Failure is reported as false rather than thrown, so callers must check the result.
			return adapter.TryDelete(instance).IsSucceeded;
		}


		#endregion
        #region Code that supports tri-tier relations
        /// <summary>
        /// Updates this entity with constrained data based on the given childEntity
        /// </summary>
        /// <param name="childEntity">The child entity.</param>
        protected override void UpdateConstrainedData( IEntityItem childEntity )
        {
        }

        #endregion
	}
}
