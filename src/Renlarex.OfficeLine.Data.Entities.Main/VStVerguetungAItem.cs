using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.Core.ComponentModel;
using Renlarex.Core.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a record of the VStVerguetungA table.
	/// </summary>
	[Serializable()]
	public class VStVerguetungAItem : EntityItem
	{
		#region Field Identifier Definitions

		/// <summary>
		/// Identifier of the @PaketNr field of this entity item.
		/// </summary>
		public const string PaketNrFieldID = "PaketNr"; // Database data type: Int32
		/// <summary>
		/// Identifier of the @Mandant field of this entity item.
		/// </summary>
		public const string MandantFieldID = "Mandant"; // Database data type: Int16
		/// <summary>
		/// Identifier of the @Typ field of this entity item.
		/// </summary>
		public const string TypFieldID = "Typ"; // Database data type: Int16
		/// <summary>
		/// Identifier of the @Jahr field of this entity item.
		/// </summary>
		public const string JahrFieldID = "Jahr"; // Database data type: Int16
		/// <summary>
		/// Identifier of the @Meldezeitraum field of this entity item.
		/// </summary>
		public const string MeldezeitraumFieldID = "Meldezeitraum"; // Database data type: Int16
		/// <summary>
		/// Identifier of the @Land field of this entity item.
		/// </summary>
		public const string LandFieldID = "Land"; // Database data type: String
		/// <summary>
		/// Identifier of the @Vertreter field of this entity item.
		/// </summary>
		public const string VertreterFieldID = "Vertreter"; // Database data type: Int16
		/// <summary>
		/// Identifier of the @Kundeninfo field of this entity item.
		/// </summary>
		public const string KundeninfoFieldID = "Kundeninfo"; // Database data type: String
		/// <summary>
		/// Identifier of the @GesamtBmgKauf field of this entity item.
		/// </summary>
		public const string GesamtBmgKaufFieldID = "GesamtBmgKauf"; // Database data type: SqlDecimal
		/// <summary>
		/// Identifier of the @GesamtKauf field of this entity item.
		/// </summary>
		public const string GesamtKaufFieldID = "GesamtKauf"; // Database data type: Int32
		/// <summary>
		/// Identifier of the @GesamtBmgImport field of this entity item.
		/// </summary>
		public const string GesamtBmgImportFieldID = "GesamtBmgImport"; // Database data type: SqlDecimal
		/// <summary>
		/// Identifier of the @GesamtImport field of this entity item.
		/// </summary>
		public const string GesamtImportFieldID = "GesamtImport"; // Database data type: Int32
		/// <summary>
		/// Identifier of the @Status field of this entity item.
		/// </summary>
		public const string StatusFieldID = "Status"; // Database data type: Int16
		/// <summary>
		/// Identifier of the @Sprache field of this entity item.
		/// </summary>
		public const string SpracheFieldID = "Sprache"; // Database data type: String
		/// <summary>
		/// Identifier of the @Abschluss field of this entity item.
		/// </summary>
		public const string AbschlussFieldID = "Abschluss"; // Database data type: Int32
		/// <summary>
		/// Identifier of the @Hausbank field of this entity item.
		/// </summary>
		public const string HausbankFieldID = "Hausbank"; // Database data type: String
		/// <summary>
		/// Identifier of the @Frage1A field of this entity item.
		/// </summary>
		public const string Frage1AFieldID = "Frage1A"; // Database data type: Int16
		/// <summary>
		/// Identifier of the @Frage1B field of this entity item.
		/// </summary>
		public const string Frage1BFieldID = "Frage1B"; // Database data type: Int16
		/// <summary>
		/// Identifier of the @Frage1C field of this entity item.
		/// </summary>
		public const string Frage1CFieldID = "Frage1C"; // Database data type: Int16
		/// <summary>
		/// Identifier of the @Frage2A field of this entity item.
		/// </summary>
		public const string Frage2AFieldID = "Frage2A"; // Database data type: Int16
		/// <summary>
		/// Identifier of the @Frage2B field of this entity item.
		/// </summary>
		public const string Frage2BFieldID = "Frage2B"; // Database data type: Int16
		/// <summary>
		/// Identifier of the @Timestamp field of this entity item.
		/// </summary>
		public const string TimestampFieldID = "Timestamp"; // Database data type: Timestamp

		#endregion
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="VStVerguetungAItem"/> class.
		/// </summary>
		public VStVerguetungAItem()
			: base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="VStVerguetungAItem"/> class with only required properties.
		/// </summary>
		/// <param name="paketNr">Provides a initialization value for the @PaketNr field of this entity item.</param>
		/// <param name="mandant">Provides a initialization value for the @Mandant field of this entity item.</param>
		public VStVerguetungAItem(int paketNr, short mandant)
			: base()
		{
			// Set required fields only...
			this.PaketNr = paketNr;
			// PaketNr and Mandant together form the key used by Fetch, Delete and the set's
			// FindItem, so both must be set before any keyed operation.
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="VStVerguetungAItem"/> class by copying the specified entity item.
		/// </summary>
		/// <param name="source">The source entity item to be cloned (must not be null)</param>
		public VStVerguetungAItem(VStVerguetungAItem source)
			: base()
		{
			// Copies every field of the source, including its key and Timestamp, so the next line
			// must run after Clone to clear the copied package number.
			this.Clone(source);

			// Reset autoincrement properties...
			this.PaketNr = 0;
		}
		#endregion Constructors
		#region Field Properties

		/// <summary>
		/// Allows access to the property of database field @PaketNr.
		/// </summary>
		public int PaketNr
		{
			get
			{
				return GetInt32(PaketNrFieldID); // Database data type: Int32
			}
			set
			{
				this[PaketNrFieldID] = value; // Database data type: Int32
			}
		}

		/// <summary>
		/// Allows access to the property of database field @Mandant.
		/// </summary>
		public short Mandant
		{
			get
			{
				return GetInt16(MandantFieldID); // Database data type: Int16
			}
			set
			{
				this[MandantFieldID] = value; // Database data type: Int16
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @Typ.
		/// </summary>
		public short? Typ
		{
			get
			{
				return GetNullableInt16(TypFieldID); // Database data type: Int16
			}
			set
			{
				this[TypFieldID] = value; // Database data type: Int16
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @Typ to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public short TypValue
		{
			get
			{
				// Non-nullable view of Typ for binding; unlike Typ it does not return null, so an
				// unset value cannot be told apart from a stored value here.
				return GetInt16(TypFieldID); // Database data type: Int16
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @Jahr.
		/// </summary>
		public short? Jahr
		{
			get
			{
				return GetNullableInt16(JahrFieldID); // Database data type: Int16
			}
			set
			{
				this[JahrFieldID] = value; // Database data type: Int16
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @Jahr to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public short JahrValue
		{
			get
			{
				return GetInt16(JahrFieldID); // Database data type: Int16
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @Meldezeitraum.
		/// </summary>
		public short? Meldezeitraum
		{
			get
			{
				return GetNullableInt16(MeldezeitraumFieldID); // Database data type: Int16
			}
			set
			{
				this[MeldezeitraumFieldID] = value; // Database data type: Int16
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @Meldezeitraum to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public short MeldezeitraumValue
		{
			get
			{
				return GetInt16(MeldezeitraumFieldID); // Database data type: Int16
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @Land.
		/// </summary>
		public string Land
		{
			get
			{
				return GetNullableString(LandFieldID); // Database data type: String
			}
			set
			{
				this[LandFieldID] = value; // Database data type: String
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @Land to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string LandValue
		{
			get
			{
				// Non-nullable string view of Land for binding; Land itself returns a nullable
				// string, so null must be checked on Land, not here.
				return GetString(LandFieldID); // Database data type: String
			}
		}

		/// <summary>
		/// Allows access to the property of database field @Vertreter.
		/// </summary>
		public bool Vertreter
		{
			get
			{
				// Any nonzero stored value reads as true, so both -1 and 1 in the column give
				// true; only 0 gives false.
				return System.Convert.ToBoolean(GetInt16(VertreterFieldID)); // Database data type: Int16
			}
			set
			{
				// True is written as -1, not 1, so the column holds -1 for yes and 0 for no; code
				// that compares the raw column with 1 will not match values written here.
				if (value)
				{
					this[VertreterFieldID] = (short)-1; // Database data type: Int16
				}
				else
				{
					this[VertreterFieldID] = (short)0; // Database data type: Int16
				}
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @Kundeninfo.
		/// </summary>
		public string Kundeninfo
		{
			get
			{
				return GetNullableString(KundeninfoFieldID); // Database data type: String
			}
			set
			{
				this[KundeninfoFieldID] = value; // Database data type: String
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @Kundeninfo to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string KundeninfoValue
		{
			get
			{
				return GetString(KundeninfoFieldID); // Database data type: String
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @GesamtBmgKauf.
		/// </summary>
		public decimal? GesamtBmgKauf
		{
			get
			{
				return GetNullableDecimal(GesamtBmgKaufFieldID); // Database data type: SqlDecimal
			}
			set
			{
				this[GesamtBmgKaufFieldID] = value; // Database data type: SqlDecimal
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @GesamtBmgKauf to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal GesamtBmgKaufValue
		{
			get
			{
				// Non-nullable view for binding; a NULL amount is not reported as null here, so
				// totals that must skip unset values should read GesamtBmgKauf instead.
				return GetDecimal(GesamtBmgKaufFieldID); // Database data type: SqlDecimal
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @GesamtKauf.
		/// </summary>
		public int? GesamtKauf
		{
			get
			{
				return GetNullableInt32(GesamtKaufFieldID); // Database data type: Int32
			}
			set
			{
				this[GesamtKaufFieldID] = value; // Database data type: Int32
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @GesamtKauf to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public int GesamtKaufValue
		{
			get
			{
				return GetInt32(GesamtKaufFieldID); // Database data type: Int32
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @GesamtBmgImport.
		/// </summary>
		public decimal? GesamtBmgImport
		{
			get
			{
				return GetNullableDecimal(GesamtBmgImportFieldID); // Database data type: SqlDecimal
			}
			set
			{
				this[GesamtBmgImportFieldID] = value; // Database data type: SqlDecimal
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @GesamtBmgImport to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal GesamtBmgImportValue
		{
			get
			{
				return GetDecimal(GesamtBmgImportFieldID); // Database data type: SqlDecimal
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @GesamtImport.
		/// </summary>
		public int? GesamtImport
		{
			get
			{
				return GetNullableInt32(GesamtImportFieldID); // Database data type: Int32
			}
			set
			{
				this[GesamtImportFieldID] = value; // Database data type: Int32
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @GesamtImport to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public int GesamtImportValue
		{
			get
			{
				return GetInt32(GesamtImportFieldID); // Database data type: Int32
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @Status.
		/// </summary>
		public short? Status
		{
			get
			{
				return GetNullableInt16(StatusFieldID); // Database data type: Int16
			}
			set
			{
				this[StatusFieldID] = value; // Database data type: Int16
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @Status to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public short StatusValue
		{
			get
			{
				return GetInt16(StatusFieldID); // Database data type: Int16
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @Sprache.
		/// </summary>
		public string Sprache
		{
			get
			{
				return GetNullableString(SpracheFieldID); // Database data type: String
			}
			set
			{
				this[SpracheFieldID] = value; // Database data type: String
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @Sprache to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string SpracheValue
		{
			get
			{
				return GetString(SpracheFieldID); // Database data type: String
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @Abschluss.
		/// </summary>
		public int? Abschluss
		{
			get
			{
				return GetNullableInt32(AbschlussFieldID); // Database data type: Int32
			}
			set
			{
				this[AbschlussFieldID] = value; // Database data type: Int32
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @Abschluss to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public int AbschlussValue
		{
			get
			{
				return GetInt32(AbschlussFieldID); // Database data type: Int32
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @Hausbank.
		/// </summary>
		public string Hausbank
		{
			get
			{
				return GetNullableString(HausbankFieldID); // Database data type: String
			}
			set
			{
				this[HausbankFieldID] = value; // Database data type: String
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @Hausbank to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string HausbankValue
		{
			get
			{
				return GetString(HausbankFieldID); // Database data type: String
			}
		}

		/// <summary>
		/// Allows access to the property of database field @Frage1A.
		/// </summary>
		public bool Frage1A
		{
			get
			{
				// Same flag convention as Vertreter: any nonzero value reads as true, and the
				// setter writes -1 for true and 0 for false.
				return System.Convert.ToBoolean(GetInt16(Frage1AFieldID)); // Database data type: Int16
			}
			set
			{
				if (value)
				{
					this[Frage1AFieldID] = (short)-1; // Database data type: Int16
				}
				else
				{
					this[Frage1AFieldID] = (short)0; // Database data type: Int16
				}
			}
		}

		/// <summary>
		/// Allows access to the property of database field @Frage1B.
		/// </summary>
		public bool Frage1B
		{
			get
			{
				return System.Convert.ToBoolean(GetInt16(Frage1BFieldID)); // Database data type: Int16
			}
			set
			{
				if (value)
				{
					this[Frage1BFieldID] = (short)-1; // Database data type: Int16
				}
				else
				{
					this[Frage1BFieldID] = (short)0; // Database data type: Int16
				}
			}
		}

		/// <summary>
		/// Allows access to the property of database field @Frage1C.
		/// </summary>
		public bool Frage1C
		{
			get
			{
				return System.Convert.ToBoolean(GetInt16(Frage1CFieldID)); // Database data type: Int16
			}
			set
			{
				if (value)
				{
					this[Frage1CFieldID] = (short)-1; // Database data type: Int16
				}
				else
				{
					this[Frage1CFieldID] = (short)0; // Database data type: Int16
				}
			}
		}

		/// <summary>
		/// Allows access to the property of database field @Frage2A.
		/// </summary>
		public bool Frage2A
		{
			get
			{
				return System.Convert.ToBoolean(GetInt16(Frage2AFieldID)); // Database data type: Int16
			}
			set
			{
				if (value)
				{
					this[Frage2AFieldID] = (short)-1; // Database data type: Int16
				}
				else
				{
					this[Frage2AFieldID] = (short)0; // Database data type: Int16
				}
			}
		}

		/// <summary>
		/// Allows access to the property of database field @Frage2B.
		/// </summary>
		public bool Frage2B
		{
			get
			{
				return System.Convert.ToBoolean(GetInt16(Frage2BFieldID)); // Database data type: Int16
			}
			set
			{
				if (value)
				{
					this[Frage2BFieldID] = (short)-1; // Database data type: Int16
				}
				else
				{
					this[Frage2BFieldID] = (short)0; // Database data type: Int16
				}
			}
		}

		/// <summary>
		/// Allows access to the property of database field @Timestamp.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				// Row version column; it is kept hidden from binding and is only expected to hold
				// the value last read from the store.
				return GetBytes(TimestampFieldID); // Database data type: Timestamp
			}
			set
			{
				this[TimestampFieldID] = value; // Database data type: Timestamp
			}
		}
		#endregion
		#region Specialised Methods

		/// <summary>
		/// Gets the type of the EntityItem contained by derived classes.
		/// </summary>
		public override Type EntityType
		{
			// Returns the concrete type so that base-class code working through EntityItem can
			// resolve the matching table and fields.
			get { return typeof(VStVerguetungAItem); }
		}

		/// <summary>
		/// Creates and initializes an instance of a <see cref="VStVerguetungAItem"/> using the given property values.
		/// </summary>
		/// <param name="adapter">Database adapter providing access to the data source.</param>
		/// <param name="paketNr">Initial value assigned to the @PaketNr field of this entity item.</param>
		/// <param name="mandant">Initial value assigned to the @Mandant field of this entity item.</param>
		public static VStVerguetungAItem Create(IEntityAdapter adapter, int paketNr, short mandant)
		{
			// The adapter is attached only to the new instance; nothing is read from or written to
			// the store here.
			return new VStVerguetungAItem(paketNr, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Creates and initializes an instance of a <see cref="VStVerguetungAItem"/> using the specified parameters.
		/// </summary>
		/// <param name="adapter">The adapter that is used to access the data store.</param>
		/// <param name="paketNr">Retrieve value from field @PaketNr for the resulting entity item instance.</param>
		/// <param name="mandant">Retrieve value from field @Mandant for the resulting entity item instance.</param>
		public static VStVerguetungAItem Fetch(IEntityAdapter adapter, int paketNr, short mandant)
		{
			// Reads with uncommitted snapshot off, so by default only committed rows are returned.
			return Fetch(adapter, paketNr, mandant, false);
		}

		/// <summary>
		/// Creates and initializes an instance of a <see cref="VStVerguetungAItem"/> using the specified parameters.
		/// </summary>
		/// <param name="adapter">The adapter that is used to access the data store.</param>
		/// <param name="paketNr">Retrieve value from field @PaketNr for the resulting entity item instance.</param>
		/// <param name="mandant">Retrieve value from field @Mandant for the resulting entity item instance.</param>
		/// <param name="uncommittedSnapshot">Specifies whether the SELECT query should apply the READUNCOMMITTED hint to allow dirty reads.</param>
		public static VStVerguetungAItem Fetch(IEntityAdapter adapter, int paketNr, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList fetchParameters = new QueryParameterList();
			// When true, rows still inside other open transactions may be read, and they can later
			// be rolled back.
			fetchParameters.UncommittedSnapshot = uncommittedSnapshot;

			// Both key parts are added, so at most the single record for this package number and
			// Mandant is matched.
			fetchParameters.AddClauseParameter(PaketNrFieldID, paketNr);
			fetchParameters.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter, (QueryParameterList)fetchParameters);
		}

		/// <summary>
		/// Creates and initializes an instance of a <see cref="VStVerguetungAItem"/> using the specified parameters.
		/// </summary>
		/// <param name="adapter">The adapter that is used to access the data store.</param>
		/// <param name="parameters">Specifies the selection parameters to get the entity item from the data store.</param>
		public static VStVerguetungAItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<VStVerguetungAItem>(parameters);
		}
		/// <summary>
		/// Tries to delete an existing database record having the specified key values.
		/// </summary>
		/// <param name="adapter">The adapter that is used to access the data store.</param>
		/// <param name="paketNr">The value to be used to search database field @PaketNr in the data store.</param>
		/// <param name="mandant">The value to be used to search database field @Mandant in the data store.</param>
		public static bool Delete(IEntityAdapter adapter, int paketNr, short mandant)
		{
			// A key-only item is enough for the delete; the other fields stay unset and are not
			// needed to find the row.
			VStVerguetungAItem item = new VStVerguetungAItem(paketNr, mandant);
			// Returns false instead of throwing when the delete does not succeed, for example when
			// no row has this key.
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Updates all specialized constrained columns of this class.
		/// </summary>
		/// <param name="childEntity">The single entity which has been updated previously.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion Specialised Methods
	}
}
