using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.Core.ComponentModel;
using Renlarex.Core.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a record of the VStVerguetungOpA table.
	/// </summary>
	[Serializable()]
	public class VStVerguetungOpAItem : EntityItem
	{
		#region Field Identifier Definitions

		/// <summary>
		/// Identifier of the @SeqNr field of this entity item.
		/// </summary>
		public const string SeqNrFieldID = "SeqNr"; // Database data type: Int32
		/// <summary>
		/// Identifier of the @PaketNr field of this entity item.
		/// </summary>
		public const string PaketNrFieldID = "PaketNr"; // Database data type: Int32
		/// <summary>
		/// Identifier of the @Mandant field of this entity item.
		/// </summary>
		public const string MandantFieldID = "Mandant"; // Database data type: Int16
		/// <summary>
		/// Identifier of the @KtoKo field of this entity item.
		/// </summary>
		public const string KtoKoFieldID = "KtoKo"; // Database data type: String
		/// <summary>
		/// Identifier of the @OpNr field of this entity item.
		/// </summary>
		public const string OpNrFieldID = "OpNr"; // Database data type: Char
		/// <summary>
		/// Identifier of the @Meldezeitraum field of this entity item.
		/// </summary>
		public const string MeldezeitraumFieldID = "Meldezeitraum"; // Database data type: Int32
		/// <summary>
		/// Identifier of the @Sachverhalt field of this entity item.
		/// </summary>
		public const string SachverhaltFieldID = "Sachverhalt"; // Database data type: Int16
		/// <summary>
		/// Identifier of the @Umsatz field of this entity item.
		/// </summary>
		public const string UmsatzFieldID = "Umsatz"; // Database data type: SqlDecimal
		/// <summary>
		/// Identifier of the @Status field of this entity item.
		/// </summary>
		public const string StatusFieldID = "Status"; // Database data type: Int16
		/// <summary>
		/// Identifier of the @Timestamp field of this entity item.
		/// </summary>
		public const string TimestampFieldID = "Timestamp"; // Database data type: Timestamp

		#endregion
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="VStVerguetungOpAItem"/> class.
		/// </summary>
		public VStVerguetungOpAItem()
			: base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="VStVerguetungOpAItem"/> class with only required properties.
		/// </summary>
		/// <param name="seqNr">Provides a initialization value for the @SeqNr field of this entity item.</param>
		/// <param name="paketNr">Provides a initialization value for the @PaketNr field of this entity item.</param>
		/// <param name="mandant">Provides a initialization value for the @Mandant field of this entity item.</param>
		public VStVerguetungOpAItem(int seqNr, int paketNr, short mandant)
			: base()
		{
			// Set required fields only...
			this.SeqNr = seqNr;
			// SeqNr, PaketNr and Mandant together form this line's key; PaketNr links the line to
			// its VStVerguetungA package of the same Mandant.
			this.PaketNr = paketNr;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="VStVerguetungOpAItem"/> class by copying the specified entity item.
		/// </summary>
		/// <param name="source">The source entity item to be cloned (must not be null)</param>
		public VStVerguetungOpAItem(VStVerguetungOpAItem source)
			: base()
		{
			// Unlike the package copy constructor, no key field is reset here, so the copy keeps
			// SeqNr, PaketNr and Mandant of the source and the caller must change at least one
			// before saving it as a new row.
			this.Clone(source);
		}
		#endregion Constructors
		#region Field Properties

		/// <summary>
		/// Allows access to the property of database field @SeqNr.
		/// </summary>
		public int SeqNr
		{
			get
			{
				return GetInt32(SeqNrFieldID); // Database data type: Int32
			}
			set
			{
				this[SeqNrFieldID] = value; // Database data type: Int32
			}
		}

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
		/// Allows access to the nullable property of database field @KtoKo.
		/// </summary>
		public string KtoKo
		{
			get
			{
				return GetNullableString(KtoKoFieldID); // Database data type: String
			}
			set
			{
				this[KtoKoFieldID] = value; // Database data type: String
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @KtoKo to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string KtoKoValue
		{
			get
			{
				return GetString(KtoKoFieldID); // Database data type: String
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @OpNr.
		/// </summary>
		public string OpNr
		{
			get
			{
				// OpNr is stored as a fixed-length Char column, so values read back may carry
				// trailing padding and comparisons should allow for it.
				return GetNullableString(OpNrFieldID); // Database data type: Char
			}
			set
			{
				this[OpNrFieldID] = value; // Database data type: Char
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @OpNr to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string OpNrValue
		{
			get
			{
				return GetString(OpNrFieldID); // Database data type: Char
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @Meldezeitraum.
		/// </summary>
		public int? Meldezeitraum
		{
			get
			{
				// Meldezeitraum is Int32 here, while the package's Meldezeitraum is Int16, so
				// copying from the package widens without loss but copying back can overflow.
				return GetNullableInt32(MeldezeitraumFieldID); // Database data type: Int32
			}
			set
			{
				this[MeldezeitraumFieldID] = value; // Database data type: Int32
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @Meldezeitraum to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public int MeldezeitraumValue
		{
			get
			{
				return GetInt32(MeldezeitraumFieldID); // Database data type: Int32
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @Sachverhalt.
		/// </summary>
		public short? Sachverhalt
		{
			get
			{
				return GetNullableInt16(SachverhaltFieldID); // Database data type: Int16
			}
			set
			{
				this[SachverhaltFieldID] = value; // Database data type: Int16
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @Sachverhalt to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public short SachverhaltValue
		{
			get
			{
				return GetInt16(SachverhaltFieldID); // Database data type: Int16
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @Umsatz.
		/// </summary>
		public decimal? Umsatz
		{
			get
			{
				return GetNullableDecimal(UmsatzFieldID); // Database data type: SqlDecimal
			}
			set
			{
				this[UmsatzFieldID] = value; // Database data type: SqlDecimal
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @Umsatz to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal UmsatzValue
		{
			get
			{
				// Non-nullable view for binding; an unset Umsatz is not reported as null here, so
				// sums that must skip unset lines should read Umsatz.
				return GetDecimal(UmsatzFieldID); // Database data type: SqlDecimal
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
		/// Allows access to the property of database field @Timestamp.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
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
			get { return typeof(VStVerguetungOpAItem); }
		}

		/// <summary>
		/// Creates and initializes an instance of a <see cref="VStVerguetungOpAItem"/> using the given property values.
		/// </summary>
		/// <param name="adapter">Database adapter providing access to the data source.</param>
		/// <param name="seqNr">Initial value assigned to the @SeqNr field of this entity item.</param>
		/// <param name="paketNr">Initial value assigned to the @PaketNr field of this entity item.</param>
		/// <param name="mandant">Initial value assigned to the @Mandant field of this entity item.</param>
		public static VStVerguetungOpAItem Create(IEntityAdapter adapter, int seqNr, int paketNr, short mandant)
		{
			// The adapter is attached only to the new line; nothing is stored until the adapter
			// saves it.
			return new VStVerguetungOpAItem(seqNr, paketNr, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Creates and initializes an instance of a <see cref="VStVerguetungOpAItem"/> using the specified parameters.
		/// </summary>
		/// <param name="adapter">The adapter that is used to access the data store.</param>
		/// <param name="seqNr">Retrieve value from field @SeqNr for the resulting entity item instance.</param>
		/// <param name="paketNr">Retrieve value from field @PaketNr for the resulting entity item instance.</param>
		/// <param name="mandant">Retrieve value from field @Mandant for the resulting entity item instance.</param>
		public static VStVerguetungOpAItem Fetch(IEntityAdapter adapter, int seqNr, int paketNr, short mandant)
		{
			return Fetch(adapter, seqNr, paketNr, mandant, false);
		}

		/// <summary>
		/// Creates and initializes an instance of a <see cref="VStVerguetungOpAItem"/> using the specified parameters.
		/// </summary>
		/// <param name="adapter">The adapter that is used to access the data store.</param>
		/// <param name="seqNr">Retrieve value from field @SeqNr for the resulting entity item instance.</param>
		/// <param name="paketNr">Retrieve value from field @PaketNr for the resulting entity item instance.</param>
		/// <param name="mandant">Retrieve value from field @Mandant for the resulting entity item instance.</param>
		/// <param name="uncommittedSnapshot">Specifies whether the SELECT query should apply the READUNCOMMITTED hint to allow dirty reads.</param>
		public static VStVerguetungOpAItem Fetch(IEntityAdapter adapter, int seqNr, int paketNr, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList fetchParameters = new QueryParameterList();
			// When true, lines from transactions that have not yet committed may be returned.
			fetchParameters.UncommittedSnapshot = uncommittedSnapshot;

			// All three key parts are added, so at most one line matches.
			fetchParameters.AddClauseParameter(SeqNrFieldID, seqNr);
			fetchParameters.AddClauseParameter(PaketNrFieldID, paketNr);
			fetchParameters.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter, (QueryParameterList)fetchParameters);
		}

		/// <summary>
		/// Creates and initializes an instance of a <see cref="VStVerguetungOpAItem"/> using the specified parameters.
		/// </summary>
		/// <param name="adapter">The adapter that is used to access the data store.</param>
		/// <param name="parameters">Specifies the selection parameters to get the entity item from the data store.</param>
		public static VStVerguetungOpAItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<VStVerguetungOpAItem>(parameters);
		}
		/// <summary>
		/// Tries to delete an existing database record having the specified key values.
		/// </summary>
		/// <param name="adapter">The adapter that is used to access the data store.</param>
		/// <param name="seqNr">The value to be used to search database field @SeqNr in the data store.</param>
		/// <param name="paketNr">The value to be used to search database field @PaketNr in the data store.</param>
		/// <param name="mandant">The value to be used to search database field @Mandant in the data store.</param>
		public static bool Delete(IEntityAdapter adapter, int seqNr, int paketNr, short mandant)
		{
			// Only the three key fields are set, which is enough to address the row to delete.
			VStVerguetungOpAItem item = new VStVerguetungOpAItem(seqNr, paketNr, mandant);
			// Returns false instead of throwing when the delete does not succeed.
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
