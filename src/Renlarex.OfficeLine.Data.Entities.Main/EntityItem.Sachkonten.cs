using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// The typed EntityItem generated for the <see cref="SachkontenItemFields"/> entity of the 'Renlarex.OfficeLine.Data.Entities.Main' entity model.
	/// </summary>
	[Serializable]
	public class SachkontenItem : EntityItem
	{
		/// <summary>System-unique Field-Id for the 'SaKto' Field.</summary>
		public const string SaKtoFieldID = "SaKto";
		/// <summary>System-unique Field-Id for the 'Mandant' Field.</summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>System-unique Field-Id for the 'Bezeichnung' Field.</summary>
		public const string BezeichnungFieldID = "Bezeichnung";
		/// <summary>System-unique Field-Id for the 'Kontenart' Field.</summary>
		public const string KontenartFieldID = "Kontenart";
		/// <summary>System-unique Field-Id for the 'Steuerklasse' Field.</summary>
		public const string SteuerklasseFieldID = "Steuerklasse";
		/// <summary>System-unique Field-Id for the 'Steuercode' Field.</summary>
		public const string SteuercodeFieldID = "Steuercode";
		/// <summary>System-unique Field-Id for the 'WKz' Field.</summary>
		public const string WKzFieldID = "WKz";
		/// <summary>System-unique Field-Id for the 'Bebuchbarkeit' Field.</summary>
		public const string BebuchbarkeitFieldID = "Bebuchbarkeit";
		/// <summary>System-unique Field-Id for the 'Teilnahme' Field.</summary>
		public const string TeilnahmeFieldID = "Teilnahme";
		/// <summary>System-unique Field-Id for the 'Kostenplanung' Field.</summary>
		public const string KostenplanungFieldID = "Kostenplanung";
		/// <summary>System-unique Field-Id for the 'Budgetplanung' Field.</summary>
		public const string BudgetplanungFieldID = "Budgetplanung";
		/// <summary>System-unique Field-Id for the 'Kostenstelle' Field.</summary>
		public const string KostenstelleFieldID = "Kostenstelle";
		/// <summary>System-unique Field-Id for the 'Kostentraeger' Field.</summary>
		public const string KostentraegerFieldID = "Kostentraeger";
		/// <summary>System-unique Field-Id for the 'Reagibilitaetsgrad' Field.</summary>
		public const string ReagibilitaetsgradFieldID = "Reagibilitaetsgrad";
		/// <summary>System-unique Field-Id for the 'Verdichtungskostenart' Field.</summary>
		public const string VerdichtungskostenartFieldID = "Verdichtungskostenart";
		/// <summary>System-unique Field-Id for the 'Konsolidierung' Field.</summary>
		public const string KonsolidierungFieldID = "Konsolidierung";
		/// <summary>System-unique Field-Id for the 'Memo' Field.</summary>
		public const string MemoFieldID = "Memo";
		/// <summary>System-unique Field-Id for the 'Akz' Field.</summary>
		public const string AkzFieldID = "Akz";
		/// <summary>System-unique Field-Id for the 'DatevKto' Field.</summary>
		public const string DatevKtoFieldID = "DatevKto";
		/// <summary>System-unique Field-Id for the 'DatevAutomatik' Field.</summary>
		public const string DatevAutomatikFieldID = "DatevAutomatik";
		/// <summary>System-unique Field-Id for the 'UVaKennziffer' Field.</summary>
		public const string UVaKennzifferFieldID = "UVaKennziffer";
		/// <summary>System-unique Field-Id for the 'Favorit' Field.</summary>
		public const string FavoritFieldID = "Favorit";
		/// <summary>System-unique Field-Id for the 'Aktiv' Field.</summary>
		public const string AktivFieldID = "Aktiv";
		/// <summary>System-unique Field-Id for the 'Gruppe' Field.</summary>
		public const string GruppeFieldID = "Gruppe";
		/// <summary>System-unique Field-Id for the 'Timestamp' Field.</summary>
		public const string TimestampFieldID = "Timestamp";

		#region Constructors
		
		/// <summary>
		/// Initializes a new instance of the <see cref="T:Sachkonten"/> class.
		/// </summary>
		public SachkontenItem() : base()
		{}

		/// <summary>
		/// Initializes a new instance of the <see cref="T:Sachkonten"/> class.
		/// </summary>
		public SachkontenItem(string saKto, 
			                  Int16 mandant)
		{
			// SaKto and Mandant together form the key; both are set here so the item can be
			// fetched, linked or deleted by it.
			SaKto = saKto;
			Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="SachkontenItem"/> class based on the given <paramref name="source"/>. 
		/// </summary>
		/// <param name="source">The source.</param>
		public SachkontenItem(SachkontenItem source)
		{
			// The copy takes its field values from the given source through the base Clone rather
			// than by assigning each property.
			base.Clone(source);
		}
		#endregion

		#region Public Properties

		/// <summary>
		/// Gets or sets the SaKto of this entity instance, which is a System.String. 
		/// </summary>
		public string SaKto
		{
			// SaKto is part of the key and is read with the non-nullable getter, so it never
			// yields null even when the field is unset.
			get { return (string)GetString(SaKtoFieldID); }
			set { this[SaKtoFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the Mandant of this entity instance, which is a System.Int16. 
		/// </summary>
		public Int16 Mandant
		{
			// Mandant is part of the key and is non-nullable; on an unset item it reads as
			// whatever GetInt16 gives for a missing value.
			get { return (Int16)GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the Bezeichnung of this entity instance, which is a System.String. 
		/// </summary>
		public string Bezeichnung
		{
			// Unlike in SachkontenartenItem, Bezeichnung here is read with the non-nullable
			// getter, so a database NULL is not kept apart.
			get { return (string)GetString(BezeichnungFieldID); }
			set { this[BezeichnungFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the Kontenart of this entity instance, which is a System.String. 
		/// </summary>
		public string Kontenart
		{
			// Kontenart here is non-nullable too, unlike the nullable Kontenart in
			// SachkontenartenItem.
			get { return (string)GetString(KontenartFieldID); }
			set { this[KontenartFieldID] = value; }
		}

        /// <summary>
        /// Gets or sets the Steuerklasse of this entity instance, which is a System.Int16. 
        /// </summary>
        public Int16? Steuerklasse
        {
            // Null means the column holds NULL; SteuerklasseValue reads the same field without
            // that distinction.
            get { return (Int16?)GetNullableInt16(SteuerklasseFieldID); }
            set { this[SteuerklasseFieldID] = value; }
        }


        /// <summary>
        /// Gets the Steuerklasse of this entity instance, which is a System.Int16. 
        /// Its value does NOT respect NULL-states. This property should ONLY be used for
        /// data binding purposes. Implicitly getting database NULL as .NET null could break change tracking and
        /// inserts/updates not implementing POCO-constructs properly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable( false )]
        public Int16 SteuerklasseValue
        {
            get { return (Int16)GetInt16(SteuerklasseFieldID); }
        }


        /// <summary>
        /// Gets or sets the Steuercode of this entity instance, which is a System.Int16. 
        /// </summary>
        public Int16? Steuercode
        {
            get { return (Int16?)GetNullableInt16(SteuercodeFieldID); }
            set { this[SteuercodeFieldID] = value; }
        }


        /// <summary>
        /// Gets the Steuercode of this entity instance, which is a System.Int16. 
        /// Its value does NOT respect NULL-states. This property should ONLY be used for
        /// data binding purposes. Implicitly getting database NULL as .NET null could break change tracking and
        /// inserts/updates not implementing POCO-constructs properly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable( false )]
        public Int16 SteuercodeValue
        {
            get { return (Int16)GetInt16(SteuercodeFieldID); }
        }


        /// <summary>
        /// Gets or sets the WKz of this entity instance, which is a System.String. 
        /// </summary>
        public string WKz
        {
            // The nullable getter keeps a database NULL as null; WKzValue below does not.
            get { return (string)GetNullableString(WKzFieldID); }
            set { this[WKzFieldID] = value; }
        }


        /// <summary>
        /// Gets the WKz of this entity instance, which is a System.String. 
        /// Its value does NOT respect NULL-states. This property should ONLY be used for
        /// data binding purposes. Implicitly getting database NULL as .NET null could break change tracking and
        /// inserts/updates not implementing POCO-constructs properly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable( false )]
        public string WKzValue
        {
            get { return (string)GetString(WKzFieldID); }
        }


        /// <summary>
        /// Gets or sets the Bebuchbarkeit of this entity instance, which is a System.Int32. 
        /// </summary>
        public Int32? Bebuchbarkeit
        {
            // Null means the column holds NULL; BebuchbarkeitValue reads the same field as a plain
            // Int32.
            get { return (Int32?)GetNullableInt32(BebuchbarkeitFieldID); }
            set { this[BebuchbarkeitFieldID] = value; }
        }


        /// <summary>
        /// Gets the Bebuchbarkeit of this entity instance, which is a System.Int32. 
        /// Its value does NOT respect NULL-states. This property should ONLY be used for
        /// data binding purposes. Implicitly getting database NULL as .NET null could break change tracking and
        /// inserts/updates not implementing POCO-constructs properly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable( false )]
        public Int32 BebuchbarkeitValue
        {
            get { return (Int32)GetInt32(BebuchbarkeitFieldID); }
        }


        /// <summary>
        /// Gets or sets the Teilnahme of this entity instance, which is a System.Int16. 
        /// </summary>
        public Int16? Teilnahme
        {
            get { return (Int16?)GetNullableInt16(TeilnahmeFieldID); }
            set { this[TeilnahmeFieldID] = value; }
        }


        /// <summary>
        /// Gets the Teilnahme of this entity instance, which is a System.Int16. 
        /// Its value does NOT respect NULL-states. This property should ONLY be used for
        /// data binding purposes. Implicitly getting database NULL as .NET null could break change tracking and
        /// inserts/updates not implementing POCO-constructs properly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable( false )]
        public Int16 TeilnahmeValue
        {
            get { return (Int16)GetInt16(TeilnahmeFieldID); }
        }


        /// <summary>
        /// Gets or sets the Kostenplanung of this entity instance, which is a System.Int16. 
        /// </summary>
        public Int16? Kostenplanung
        {
            // Here Kostenplanung is a nullable Int16, while the field of the same name in
            // SachkontenartenItem is a yes/no field stored as -1 or 0.
            get { return (Int16?)GetNullableInt16(KostenplanungFieldID); }
            set { this[KostenplanungFieldID] = value; }
        }


        /// <summary>
        /// Gets the Kostenplanung of this entity instance, which is a System.Int16. 
        /// Its value does NOT respect NULL-states. This property should ONLY be used for
        /// data binding purposes. Implicitly getting database NULL as .NET null could break change tracking and
        /// inserts/updates not implementing POCO-constructs properly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable( false )]
        public Int16 KostenplanungValue
        {
            get { return (Int16)GetInt16(KostenplanungFieldID); }
        }

		/// <summary>
		/// Gets or sets the Budgetplanung of this entity instance, which is a System.Boolean, mapping on a Int16 field. 
		/// </summary>
		public bool Budgetplanung
		{
			// Nonzero reads as true; the setter writes -1 for true and 0 for false.
			get { return Convert.ToBoolean(GetInt16(BudgetplanungFieldID)); }
			set 
			{ 
				if(value == true)
					this[BudgetplanungFieldID] = (short)-1;
				else
					this[BudgetplanungFieldID] = (short)0;
			}
		}

        /// <summary>
        /// Gets or sets the Kostenstelle of this entity instance, which is a System.String. 
        /// </summary>
        public string Kostenstelle
        {
            get { return (string)GetNullableString(KostenstelleFieldID); }
            set { this[KostenstelleFieldID] = value; }
        }


        /// <summary>
        /// Gets the Kostenstelle of this entity instance, which is a System.String. 
        /// Its value does NOT respect NULL-states. This property should ONLY be used for
        /// data binding purposes. Implicitly getting database NULL as .NET null could break change tracking and
        /// inserts/updates not implementing POCO-constructs properly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable( false )]
        public string KostenstelleValue
        {
            get { return (string)GetString(KostenstelleFieldID); }
        }


        /// <summary>
        /// Gets or sets the Kostentraeger of this entity instance, which is a System.String. 
        /// </summary>
        public string Kostentraeger
        {
            get { return (string)GetNullableString(KostentraegerFieldID); }
            set { this[KostentraegerFieldID] = value; }
        }


        /// <summary>
        /// Gets the Kostentraeger of this entity instance, which is a System.String. 
        /// Its value does NOT respect NULL-states. This property should ONLY be used for
        /// data binding purposes. Implicitly getting database NULL as .NET null could break change tracking and
        /// inserts/updates not implementing POCO-constructs properly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable( false )]
        public string KostentraegerValue
        {
            get { return (string)GetString(KostentraegerFieldID); }
        }


        /// <summary>
        /// Gets or sets the Reagibilitaetsgrad of this entity instance, which is a System.Int16. 
        /// </summary>
        public Int16? Reagibilitaetsgrad
        {
            get { return (Int16?)GetNullableInt16(ReagibilitaetsgradFieldID); }
            set { this[ReagibilitaetsgradFieldID] = value; }
        }


        /// <summary>
        /// Gets the Reagibilitaetsgrad of this entity instance, which is a System.Int16. 
        /// Its value does NOT respect NULL-states. This property should ONLY be used for
        /// data binding purposes. Implicitly getting database NULL as .NET null could break change tracking and
        /// inserts/updates not implementing POCO-constructs properly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable( false )]
        public Int16 ReagibilitaetsgradValue
        {
            get { return (Int16)GetInt16(ReagibilitaetsgradFieldID); }
        }


        /// <summary>
        /// Gets or sets the Verdichtungskostenart of this entity instance, which is a System.String. 
        /// </summary>
        public string Verdichtungskostenart
        {
            get { return (string)GetNullableString(VerdichtungskostenartFieldID); }
            set { this[VerdichtungskostenartFieldID] = value; }
        }


        /// <summary>
        /// Gets the Verdichtungskostenart of this entity instance, which is a System.String. 
        /// Its value does NOT respect NULL-states. This property should ONLY be used for
        /// data binding purposes. Implicitly getting database NULL as .NET null could break change tracking and
        /// inserts/updates not implementing POCO-constructs properly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable( false )]
        public string VerdichtungskostenartValue
        {
            get { return (string)GetString(VerdichtungskostenartFieldID); }
        }

		/// <summary>
		/// Gets or sets the Konsolidierung of this entity instance, which is a System.Boolean, mapping on a Int16 field. 
		/// </summary>
		public bool Konsolidierung
		{
			// Same -1 / 0 mapping as the other yes/no fields of this item.
			get { return Convert.ToBoolean(GetInt16(KonsolidierungFieldID)); }
			set 
			{ 
				if(value == true)
					this[KonsolidierungFieldID] = (short)-1;
				else
					this[KonsolidierungFieldID] = (short)0;
			}
		}

        /// <summary>
        /// Gets or sets the Memo of this entity instance, which is a System.String. 
        /// </summary>
        public string Memo
        {
            get { return (string)GetNullableString(MemoFieldID); }
            set { this[MemoFieldID] = value; }
        }


        /// <summary>
        /// Gets the Memo of this entity instance, which is a System.String. 
        /// Its value does NOT respect NULL-states. This property should ONLY be used for
        /// data binding purposes. Implicitly getting database NULL as .NET null could break change tracking and
        /// inserts/updates not implementing POCO-constructs properly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable( false )]
        public string MemoValue
        {
            get { return (string)GetString(MemoFieldID); }
        }

		/// <summary>
		/// Gets or sets the Akz of this entity instance, which is a System.Boolean, mapping on a Int16 field. 
		/// </summary>
		public bool Akz
		{
			// Same -1 / 0 mapping as the other yes/no fields of this item.
			get { return Convert.ToBoolean(GetInt16(AkzFieldID)); }
			set 
			{ 
				if(value == true)
					this[AkzFieldID] = (short)-1;
				else
					this[AkzFieldID] = (short)0;
			}
		}

        /// <summary>
        /// Gets or sets the DatevKto of this entity instance, which is a System.String. 
        /// </summary>
        public string DatevKto
        {
            get { return (string)GetNullableString(DatevKtoFieldID); }
            set { this[DatevKtoFieldID] = value; }
        }


        /// <summary>
        /// Gets the DatevKto of this entity instance, which is a System.String. 
        /// Its value does NOT respect NULL-states. This property should ONLY be used for
        /// data binding purposes. Implicitly getting database NULL as .NET null could break change tracking and
        /// inserts/updates not implementing POCO-constructs properly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable( false )]
        public string DatevKtoValue
        {
            get { return (string)GetString(DatevKtoFieldID); }
        }

		/// <summary>
		/// Gets or sets the DatevAutomatik of this entity instance, which is a System.Boolean, mapping on a Int16 field. 
		/// </summary>
		public bool DatevAutomatik
		{
			// Same -1 / 0 mapping as the other yes/no fields of this item.
			get { return Convert.ToBoolean(GetInt16(DatevAutomatikFieldID)); }
			set 
			{ 
				if(value == true)
					this[DatevAutomatikFieldID] = (short)-1;
				else
					this[DatevAutomatikFieldID] = (short)0;
			}
		}

        /// <summary>
        /// Gets or sets the UVaKennziffer of this entity instance, which is a System.String. 
        /// </summary>
        public string UVaKennziffer
        {
            get { return (string)GetNullableString(UVaKennzifferFieldID); }
            set { this[UVaKennzifferFieldID] = value; }
        }


        /// <summary>
        /// Gets the UVaKennziffer of this entity instance, which is a System.String. 
        /// Its value does NOT respect NULL-states. This property should ONLY be used for
        /// data binding purposes. Implicitly getting database NULL as .NET null could break change tracking and
        /// inserts/updates not implementing POCO-constructs properly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable( false )]
        public string UVaKennzifferValue
        {
            get { return (string)GetString(UVaKennzifferFieldID); }
        }

		/// <summary>
		/// Gets or sets the Favorit of this entity instance, which is a System.Boolean, mapping on a Int16 field. 
		/// </summary>
		public bool Favorit
		{
			// Same -1 / 0 mapping as the other yes/no fields of this item.
			get { return Convert.ToBoolean(GetInt16(FavoritFieldID)); }
			set 
			{ 
				if(value == true)
					this[FavoritFieldID] = (short)-1;
				else
					this[FavoritFieldID] = (short)0;
			}
		}

		/// <summary>
		/// Gets or sets the Aktiv of this entity instance, which is a System.Boolean, mapping on a Int16 field. 
		/// </summary>
		public bool Aktiv
		{
			// Same -1 / 0 mapping as the other yes/no fields of this item.
			get { return Convert.ToBoolean(GetInt16(AktivFieldID)); }
			set 
			{ 
				if(value == true)
					this[AktivFieldID] = (short)-1;
				else
					this[AktivFieldID] = (short)0;
			}
		}

        /// <summary>
        /// Gets or sets the Gruppe of this entity instance, which is a System.String. 
        /// </summary>
        public string Gruppe
        {
            get { return (string)GetNullableString(GruppeFieldID); }
            set { this[GruppeFieldID] = value; }
        }


        /// <summary>
        /// Gets the Gruppe of this entity instance, which is a System.String. 
        /// Its value does NOT respect NULL-states. This property should ONLY be used for
        /// data binding purposes. Implicitly getting database NULL as .NET null could break change tracking and
        /// inserts/updates not implementing POCO-constructs properly.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable( false )]
        public string GruppeValue
        {
            get { return (string)GetString(GruppeFieldID); }
        }


        /// <summary>
        /// Gets or sets the Timestamp of this entity instance, which is a System.Byte[]. 
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public byte[] Timestamp
        {
            get { return (byte[])GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

		#endregion

		#region Public related entity properties
		/// <summary>
		/// Gets the <see cref="SachkontenJournaleSet"/> related to this entity via its primary key.
		/// </summary>
		/// <value>The RelatedSachkontenJournale.</value>
		[TypeContained(typeof(SachkontenJournaleItem))]
		public SachkontenJournaleSet RelatedSachkontenJournale
		{
			get
			{
				// The related set is cached in the container under this name, so only the first
				// read loads it; later reads return the same set and its unsaved changes.
				SachkontenJournaleSet relatedEntity = (SachkontenJournaleSet)base.Container.GetChild("RelatedSachkontenJournale");
				if(relatedEntity == null)
				{
					// For an unsaved account this returns an empty set rather than querying, so a
					// new item never loads journal links.
					relatedEntity = GetRelatedSachkontenJournale();
					// Setting the parent before the set is stored lets later children take this
					// item's key through UpdateConstrainedData.
					relatedEntity.Parent = this;
					// The name must match the lookup above, or every read would load the set again
					// and the cached set would never be found.
					base.Container.AddChild("RelatedSachkontenJournale", relatedEntity);
				}

				return relatedEntity;
			}
		}

		#endregion

		#region Overrides
		/// <summary>
		/// Gets the type of entity this EntityItem instance is for.
		/// </summary>
		/// <value></value>
		public override Type EntityType
		{
			get { return typeof(SachkontenItem); }
		}
		#endregion
		#region Static methods


		/// <summary>
		/// Creates a new <see cref="SachkontenItem"/> instance.
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="saKto">Initializing Key property value.</param>
		/// <param name="mandant">Initializing Key property value.</param>
		/// <returns></returns>
		public static SachkontenItem Create(IEntityAdapter adapter, string saKto, Int16 mandant)
		{
			// The adapter is attached here so that later adapter-based calls on the new item work;
			// the item is not yet stored.
			return new SachkontenItem(saKto, mandant) { Adapter = adapter };
		}


		/// <summary>
		/// Fetches a single <see cref="SachkontenItem"/> instance identified by the given Key.
		/// </summary>
		/// <param name="adapter">Adapter.</param>
		/// <param name="saKto">Initializing Key property value.</param>
		/// <param name="mandant">Initializing Key property value.</param>
		/// <returns>The <see cref="SachkontenItem"/> instance identified by the given primary key, or <c>null</c> 
		/// if no such instance exists.</returns>
		public static SachkontenItem Fetch(IEntityAdapter adapter, string saKto, Int16 mandant)
		{
			return Fetch(adapter, saKto, mandant, false);
		}


		/// <summary>
		/// Fetches a single <see cref="SachkontenItem"/> instance identified by the given Key.
		/// </summary>
		/// <param name="adapter">Adapter.</param>
		/// <param name="saKto">Initializing Key property value.</param>
		/// <param name="mandant">Initializing Key property value.</param>
		/// <param name="uncommittedSnapshot">Whether to include uncommitted changes in the refresh.</param>
		/// <returns>The <see cref="SachkontenItem"/> instance identified by the given primary key, or <c>null</c> 
		/// if no such instance exists.</returns>
		public static SachkontenItem Fetch(IEntityAdapter adapter, string saKto, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Both key parts are added as clauses, so at most one row matches.
			parameters.AddClauseParameter(SaKtoFieldID, saKto);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}


		/// <summary>
		/// Fetches a new <see cref="SachkontenItem"/> instance using the given <paramref name="parameters"/>.
		/// </summary>
		/// <remarks>Be aware that more than one instance can be fetched with the given parameters. This 
		/// method simply returns the first item.</remarks>
		/// <param name="adapter">Adapter.</param>
		/// <param name="parameters">Parameters.</param>
		/// <returns>
		/// A <see cref="SachkontenItem"/> instance, or <c>null</c> if no matching instances were found.
		/// </returns>
		public static SachkontenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<SachkontenItem>(parameters);
		}


		/// <summary>
		/// Deletes an Existing (in the database) <see cref="SachkontenItem"/> instance identified by the given SaKto, Mandant.
		/// </summary>
		/// <param name="adapter">Adapter.</param>
		/// <param name="saKto">The SaKto to identify the <see cref="SachkontenItem"/> by.</param>
		/// <param name="mandant">The Mandant to identify the <see cref="SachkontenItem"/> by.</param> 
		public static bool Delete(IEntityAdapter adapter, string saKto, short mandant)
		{
			// A new item carrying only the key serves as the delete target; no fetch happens
			// first. The result is false on failure, not an exception.
			SachkontenItem instance = new SachkontenItem(saKto, mandant);
			return adapter.TryDelete(instance).IsSucceeded;
		}

		/// <summary>
		/// Gets the <see cref="SachkontenJournaleSet"/> related to this entity, empty for a new entity.
		/// </summary>
		public SachkontenJournaleSet GetRelatedSachkontenJournale()
		{
			// An item still in the New state has no stored rows to link to, so no query is made
			// for it.
			if (this.State == EntityDataState.New)
			{
				return new SachkontenJournaleSet();
			}
			else
			{
				// The links are filtered by both SaKto and Mandant, so links of the same account
				// number in another company are not loaded.
				return SachkontenJournaleSet.Fetch(base.Adapter, SaKto, Mandant, false);
			}
		}

		#endregion
        #region Code that supports tri-tier relations
        /// <summary>
        /// Updates this entity with constrained data based on the given childEntity
        /// </summary>
        /// <param name="childEntity">The child entity.</param>
        protected override void UpdateConstrainedData( IEntityItem childEntity )
        {
			// A journal link added under this account takes the account's SaKto and Mandant, so
			// the link's key always follows its parent. Other child types are left unchanged.
			if(childEntity is SachkontenJournaleItem)
			{
				((SachkontenJournaleItem)childEntity).SaKto = this.SaKto;
				((SachkontenJournaleItem)childEntity).Mandant = this.Mandant;
			}
        }

        #endregion
	}
}
