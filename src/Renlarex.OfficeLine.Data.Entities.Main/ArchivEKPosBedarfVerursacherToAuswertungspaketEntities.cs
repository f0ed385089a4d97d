namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;


	// ====================
	// ArchivEKPosBedarfVerursacherItem.cs
	// ====================
	/// <summary>Represents a single entity of type <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosBedarfVerursacherItem"/>.</summary>
	[Serializable()]
	public class ArchivEKPosBedarfVerursacherItem : Renlarex.OfficeLine.Data.EntityItem
	{
		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string AenderungsNrFieldID = @"AenderungsNr";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string BelPosIDFieldID = @"BelPosID";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string VerursachertypFieldID = @"Verursachertyp";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string VerursacherIDFieldID = @"VerursacherID";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string VerursacherSubIDFieldID = @"VerursacherSubID";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string MandantFieldID = @"Mandant";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string ReferenzIDFieldID = @"ReferenzID";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string ReferenzSubIDFieldID = @"ReferenzSubID";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string MengeBasisFieldID = @"MengeBasis";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string TimestampFieldID = @"Timestamp";

		
		/// <summary>Initializes a new instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosBedarfVerursacherItem"/> class.</summary>
		public ArchivEKPosBedarfVerursacherItem()
			: base()
		{
		}


		/// <summary>Initializes a new instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosBedarfVerursacherItem"/> class.</summary>
		public ArchivEKPosBedarfVerursacherItem(int aenderungsNr, int belPosID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant)
			: base()
		{
			// The six key columns are written in key order, and every one of them is required to
			// address a row.
			AenderungsNr = aenderungsNr;
			BelPosID = belPosID;
			Verursachertyp = verursachertyp;
			VerursacherID = verursacherID;
			VerursacherSubID = verursacherSubID;
			Mandant = mandant;
		}
		
		/// <summary>Initializes a new instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosBedarfVerursacherItem"/> class.</summary>
		public ArchivEKPosBedarfVerursacherItem(ArchivEKPosBedarfVerursacherItem source) : base()
		{
			// Clone copies all columns, keys included, so the copy addresses the same row as the
			// source.
			this.Clone(source);
		}


		/// <summary>Gets/sets a strongly typed value of type <see cref="Int32"/>.This value maps the value stored in the underlying data column AenderungsNr.</summary>
		public int AenderungsNr
		{
			get
			{
				return base.GetInt32(AenderungsNrFieldID);
			}
			set
			{
				base[AenderungsNrFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Int32"/>.This value maps the value stored in the underlying data column BelPosID.</summary>
		public int BelPosID
		{
			get
			{
				return base.GetInt32(BelPosIDFieldID);
			}
			set
			{
				base[BelPosIDFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Int16"/>.This value maps the value stored in the underlying data column Verursachertyp.</summary>
		public short Verursachertyp
		{
			get
			{
				return base.GetInt16(VerursachertypFieldID);
			}
			set
			{
				base[VerursachertypFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Int32"/>.This value maps the value stored in the underlying data column VerursacherID.</summary>
		public int VerursacherID
		{
			get
			{
				return base.GetInt32(VerursacherIDFieldID);
			}
			set
			{
				base[VerursacherIDFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Int32"/>.This value maps the value stored in the underlying data column VerursacherSubID.</summary>
		public int VerursacherSubID
		{
			get
			{
				return base.GetInt32(VerursacherSubIDFieldID);
			}
			set
			{
				base[VerursacherSubIDFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Int16"/>.This value maps the value stored in the underlying data column Mandant.</summary>
		public short Mandant
		{
			get
			{
				return base.GetInt16(MandantFieldID);
			}
			set
			{
				base[MandantFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Nullable`1"/>.This value maps the value stored in the underlying data column ReferenzID.</summary>
		public Nullable<int> ReferenzID
		{
			get
			{
				// ReferenzID is nullable in the column. This property reports a missing value as
				// null, whereas ReferenzIDValue reads the same column as a plain int.
				return base.GetNullableInt32(ReferenzIDFieldID);
			}
			set
			{
				base[ReferenzIDFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Int32"/>.This value maps the value stored in the underlying data column ReferenzID.</summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public int ReferenzIDValue
		{
			get
			{
				// This is the non-nullable view of the ReferenzID column. It is hidden from
				// browsing and data binding and has no setter, so writes must go through
				// ReferenzID.
				return base.GetInt32(ReferenzIDFieldID);
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Nullable`1"/>.This value maps the value stored in the underlying data column ReferenzSubID.</summary>
		public Nullable<int> ReferenzSubID
		{
			get
			{
				return base.GetNullableInt32(ReferenzSubIDFieldID);
			}
			set
			{
				base[ReferenzSubIDFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Int32"/>.This value maps the value stored in the underlying data column ReferenzSubID.</summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public int ReferenzSubIDValue
		{
			get
			{
				// This is a read-only int view of ReferenzSubID. Assignments go through the
				// nullable property.
				return base.GetInt32(ReferenzSubIDFieldID);
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Nullable`1"/>.This value maps the value stored in the underlying data column MengeBasis.</summary>
		public Nullable<decimal> MengeBasis
		{
			get
			{
				return base.GetNullableDecimal(MengeBasisFieldID);
			}
			set
			{
				base[MengeBasisFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Decimal"/>.This value maps the value stored in the underlying data column MengeBasis.</summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public decimal MengeBasisValue
		{
			get
			{
				// This is a read-only decimal view of MengeBasis. Assignments go through the
				// nullable property.
				return base.GetDecimal(MengeBasisFieldID);
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Byte"/>[].This value maps the value stored in the underlying data column Timestamp.</summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public byte[] Timestamp
		{
			get
			{
				// The timestamp column is hidden from browsing and data binding but can still be
				// assigned. It is held as a byte array.
				return base.GetBytes(TimestampFieldID);
			}
			set
			{
				base[TimestampFieldID] = value;
			}
		}


		/// <summary>Provides a strongly typed value for the EntityType property.</summary>
		public override Type EntityType
		{
			get
			{
				// The type reported here must be the item class itself, so the adapter maps the
				// entity to its own columns.
				return typeof(ArchivEKPosBedarfVerursacherItem);
			}
		}

		/// <summary>Creates, and binds to, an instance of a new <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosBedarfVerursacherItem"/> entity.</summary>
		public static ArchivEKPosBedarfVerursacherItem Create(Renlarex.OfficeLine.Data.IEntityAdapter adapter, int aenderungsNr, int belPosID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant)
		{
			// The Adapter is assigned by the object initializer after the constructor has set the
			// key columns. The constructor alone leaves the entity unbound. The other columns stay
			// unset until the caller assigns them.
			return new ArchivEKPosBedarfVerursacherItem(aenderungsNr, belPosID, verursachertyp, verursacherID, verursacherSubID, mandant) { Adapter = adapter };
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosBedarfVerursacherItem"/> entity.</summary>
		public static ArchivEKPosBedarfVerursacherItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, int aenderungsNr, int belPosID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant)
		{
			// This passes false for uncommittedSnapshot, so the default fetch does not ask for an
			// uncommitted snapshot.
			return ArchivEKPosBedarfVerursacherItem.Fetch(adapter, aenderungsNr, belPosID, verursachertyp, verursacherID, verursacherSubID, mandant, false);
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosBedarfVerursacherItem"/> entity.</summary>
		public static ArchivEKPosBedarfVerursacherItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, int aenderungsNr, int belPosID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant, bool uncommittedSnapshot)
		{
			Renlarex.OfficeLine.Data.QueryParameterList qParams = new Renlarex.OfficeLine.Data.QueryParameterList();
			
			// The snapshot flag is set on the list before the clauses are added. It travels with
			// the list into the adapter call.
			qParams.UncommittedSnapshot = uncommittedSnapshot;

			// One equality clause is added per key column, using the same field-name constants the
			// properties use. If a constant's text changes, the column it refers to changes with
			// it.
			qParams.AddClauseParameter(ArchivEKPosBedarfVerursacherItem.AenderungsNrFieldID, aenderungsNr);
			
			qParams.AddClauseParameter(ArchivEKPosBedarfVerursacherItem.BelPosIDFieldID, belPosID);
			
			qParams.AddClauseParameter(ArchivEKPosBedarfVerursacherItem.VerursachertypFieldID, verursachertyp);
			
			qParams.AddClauseParameter(ArchivEKPosBedarfVerursacherItem.VerursacherIDFieldID, verursacherID);
			
			qParams.AddClauseParameter(ArchivEKPosBedarfVerursacherItem.VerursacherSubIDFieldID, verursacherSubID);
			
			qParams.AddClauseParameter(ArchivEKPosBedarfVerursacherItem.MandantFieldID, mandant);
			
			// This hands off to the overload that takes a prepared parameter list, so callers with
			// other filters can use that overload directly.
			return Fetch(adapter, qParams);
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosBedarfVerursacherItem"/> entity.</summary>
		public static ArchivEKPosBedarfVerursacherItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			// Any filter the caller puts in the list is passed on unchanged. Whether the result is
			// one row or empty depends on the adapter.
			return adapter.Fetch<ArchivEKPosBedarfVerursacherItem>(parameters);
		}

		/// <summary>Deletes an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosBedarfVerursacherItem"/> entity.</summary>
		public static bool Delete(Renlarex.OfficeLine.Data.IEntityAdapter adapter, int aenderungsNr, int belPosID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant)
		{
			// The entity built here carries only the six key columns and no Adapter, so the
			// adapter has to identify the row from the key values alone. A missing row or any
			// other failure comes back as false from IsSucceeded. This method does not throw for
			// that reason.
			ArchivEKPosBedarfVerursacherItem entity = new ArchivEKPosBedarfVerursacherItem(aenderungsNr, belPosID, verursachertyp, verursacherID, verursacherSubID, mandant);
			
			return adapter.TryDelete(entity).IsSucceeded;
		}

		/// <summary>UpdateConstrainedData is called internally by the Adapter to set and restore the value of a constrained columns.The Adapter is responsible for determining how and when these fields are updated.</summary>
		/// <param name="childEntity">The instance of the entity whose constrained values should be refreshed.</param>
		protected override void UpdateConstrainedData(Renlarex.OfficeLine.Data.IEntityItem childEntity)
		{
		}
	}



	// ====================
	// ArchivEKPosBedarfVerursacherSet.cs
	// ====================
	/// <summary>Represents a collection of <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosBedarfVerursacherItem"/> entities.</summary>
	[Serializable()]
	public class ArchivEKPosBedarfVerursacherSet : EntitySet<ArchivEKPosBedarfVerursacherItem>
	{
		/// <summary>Initializes a new instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosBedarfVerursacherSet"/> class.</summary>
		public ArchivEKPosBedarfVerursacherSet()
			: base()
		{
		}


		/// <summary>Provides a strongly typed value for the EntityType property.</summary>
		public override Type EntityType
		{
			get
			{
				// This reports the item type, not the set type, because the set is described by
				// the entities it holds.
				return typeof(ArchivEKPosBedarfVerursacherItem);
			}
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosBedarfVerursacherSet"/> entity.</summary>
		public static ArchivEKPosBedarfVerursacherSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, short mandant)
		{
			// This defaults uncommittedSnapshot to false.
			return ArchivEKPosBedarfVerursacherSet.Fetch(adapter, mandant, false);
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosBedarfVerursacherSet"/> entity.</summary>
		public static ArchivEKPosBedarfVerursacherSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			Renlarex.OfficeLine.Data.QueryParameterList qParams = new Renlarex.OfficeLine.Data.QueryParameterList();
			
			qParams.UncommittedSnapshot = uncommittedSnapshot;

			// Mandant is the only clause, so the set holds every row of this client whatever the
			// other key columns are.
			qParams.AddClauseParameter(ArchivEKPosBedarfVerursacherItem.MandantFieldID, mandant);
			
			return Fetch(adapter, qParams);
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivEKPosBedarfVerursacherSet"/> entity.</summary>
		public static ArchivEKPosBedarfVerursacherSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			// The set is filled by the adapter from the caller's parameter list. What happens when
			// no rows match depends on the adapter.
			return adapter.Fetch<ArchivEKPosBedarfVerursacherSet>(parameters);
		}

		/// <summary>Searches the items in this collection for the item matching the specified keys.</summary>
		public ArchivEKPosBedarfVerursacherItem FindItem(int aenderungsNr, int belPosID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant)
		{
			Renlarex.Core.ComponentModel.PredicatePropertyCollection propValues = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			
			propValues.AddEquals(ArchivEKPosBedarfVerursacherItem.AenderungsNrFieldID, aenderungsNr);
			
			propValues.AddEquals(ArchivEKPosBedarfVerursacherItem.BelPosIDFieldID, belPosID);
			
			propValues.AddEquals(ArchivEKPosBedarfVerursacherItem.VerursachertypFieldID, verursachertyp);
			
			propValues.AddEquals(ArchivEKPosBedarfVerursacherItem.VerursacherIDFieldID, verursacherID);
			
			propValues.AddEquals(ArchivEKPosBedarfVerursacherItem.VerursacherSubIDFieldID, verursacherSubID);
			
			propValues.AddEquals(ArchivEKPosBedarfVerursacherItem.MandantFieldID, mandant);
			
			// This searches only the items already loaded into this set; it does not query the
			// database. It returns the first item whose six columns all equal the arguments. If no
			// item matches, what comes back is whatever FindFirst yields on no match.
			return base.FindFirst(propValues);
		}
	}

	// ====================
	// ArchivVKPosLieferinfoItem.cs
	// ====================
	/// <summary>Represents a single entity of type <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivVKPosLieferinfoItem"/>.</summary>
	[Serializable()]
	public class ArchivVKPosLieferinfoItem : EntityItem
	{
		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string AenderungsNrFieldID = @"AenderungsNr";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string LieferinfoIDFieldID = @"LieferinfoID";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string MandantFieldID = @"Mandant";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string BelPosIDFieldID = @"BelPosID";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string BelIDLieferbelegFieldID = @"BelIDLieferbeleg";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string BelegjahrFieldID = @"Belegjahr";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string BelegnummerFieldID = @"Belegnummer";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string BelegartFieldID = @"Belegart";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string LieferdatumFieldID = @"Lieferdatum";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string LieferwocheFieldID = @"Lieferwoche";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string MengeFieldID = @"Menge";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string MengeneinheitFieldID = @"Mengeneinheit";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string TimestampFieldID = @"Timestamp";

		
		/// <summary>Initializes a new instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivVKPosLieferinfoItem"/> class.</summary>
		public ArchivVKPosLieferinfoItem()
			: base()
		{
		}


		/// <summary>Initializes a new instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivVKPosLieferinfoItem"/> class.</summary>
		public ArchivVKPosLieferinfoItem(int aenderungsNr, int lieferinfoID, short mandant)
			: base()
		{
			// The three key columns are set here. All other columns stay unset until assigned.
			AenderungsNr = aenderungsNr;
			LieferinfoID = lieferinfoID;
			Mandant = mandant;
		}
		
		/// <summary>Initializes a new instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivVKPosLieferinfoItem"/> class.</summary>
		public ArchivVKPosLieferinfoItem(ArchivVKPosLieferinfoItem source) : base()
		{
			// Clone runs first because the next line depends on it having filled in every column,
			// including the key.
			this.Clone(source);
			// The clone copies every column, key included, so LieferinfoID is reset to 0
			// afterwards. This line must stay after Clone or the copied key would overwrite it. A
			// copy therefore never carries the source's LieferinfoID, unlike the copy constructors
			// of the other entities here, which keep all key columns.
			LieferinfoID = 0;
		}


		/// <summary>Gets/sets a strongly typed value of type <see cref="Int32"/>.This value maps the value stored in the underlying data column AenderungsNr.</summary>
		public int AenderungsNr
		{
			get
			{
				return base.GetInt32(AenderungsNrFieldID);
			}
			set
			{
				base[AenderungsNrFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Int32"/>.This value maps the value stored in the underlying data column LieferinfoID.</summary>
		public int LieferinfoID
		{
			get
			{
				return base.GetInt32(LieferinfoIDFieldID);
			}
			set
			{
				base[LieferinfoIDFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Int16"/>.This value maps the value stored in the underlying data column Mandant.</summary>
		public short Mandant
		{
			get
			{
				return base.GetInt16(MandantFieldID);
			}
			set
			{
				base[MandantFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Nullable`1"/>.This value maps the value stored in the underlying data column BelPosID.</summary>
		public Nullable<int> BelPosID
		{
			get
			{
				return base.GetNullableInt32(BelPosIDFieldID);
			}
			set
			{
				base[BelPosIDFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Int32"/>.This value maps the value stored in the underlying data column BelPosID.</summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public int BelPosIDValue
		{
			get
			{
				// This is a read-only int view of BelPosID. Here BelPosID is nullable, whereas in
				// the purchase-line entity it is a required key column.
				return base.GetInt32(BelPosIDFieldID);
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Nullable`1"/>.This value maps the value stored in the underlying data column BelIDLieferbeleg.</summary>
		public Nullable<int> BelIDLieferbeleg
		{
			get
			{
				return base.GetNullableInt32(BelIDLieferbelegFieldID);
			}
			set
			{
				base[BelIDLieferbelegFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Int32"/>.This value maps the value stored in the underlying data column BelIDLieferbeleg.</summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public int BelIDLieferbelegValue
		{
			get
			{
				// This is a read-only view of BelIDLieferbeleg. Set the value through the nullable
				// property.
				return base.GetInt32(BelIDLieferbelegFieldID);
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Nullable`1"/>.This value maps the value stored in the underlying data column Belegjahr.</summary>
		public Nullable<short> Belegjahr
		{
			get
			{
				return base.GetNullableInt16(BelegjahrFieldID);
			}
			set
			{
				base[BelegjahrFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Int16"/>.This value maps the value stored in the underlying data column Belegjahr.</summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public short BelegjahrValue
		{
			get
			{
				// This is a read-only short view of Belegjahr.
				return base.GetInt16(BelegjahrFieldID);
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Nullable`1"/>.This value maps the value stored in the underlying data column Belegnummer.</summary>
		public Nullable<int> Belegnummer
		{
			get
			{
				return base.GetNullableInt32(BelegnummerFieldID);
			}
			set
			{
				base[BelegnummerFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Int32"/>.This value maps the value stored in the underlying data column Belegnummer.</summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public int BelegnummerValue
		{
			get
			{
				// This is a read-only int view of Belegnummer.
				return base.GetInt32(BelegnummerFieldID);
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="String"/>.This value maps the value stored in the underlying data column Belegart.</summary>
		public string Belegart
		{
			// If the value is DBNull, return a null reference.
			// If the value is any other type, return the value.
			get
			{
				return base.GetNullableString(BelegartFieldID);
			}
			// Set the field directly, the property type dictates 
			// that only valid values can be stored.
			set
			{
				base[BelegartFieldID] = value;
			}
		}

		/// <summary>This member is primarily useful for databinding, since the base string property may return a null value. Data bound controls expect to assume the returned type.</summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string BelegartValue
		{
			// If the value is DBNull, return an empty string.
			// If the value is any other type, return the value.
			get
			{
				return base.GetString(BelegartFieldID);
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Nullable`1"/>.This value maps the value stored in the underlying data column Lieferdatum.</summary>
		public Nullable<System.DateTime> Lieferdatum
		{
			get
			{
				return base.GetNullableDateTime(LieferdatumFieldID);
			}
			set
			{
				base[LieferdatumFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="DateTime"/>.This value maps the value stored in the underlying data column Lieferdatum.</summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public System.DateTime LieferdatumValue
		{
			get
			{
				// This is a read-only DateTime view of Lieferdatum. Use Lieferdatum to tell a
				// missing date apart.
				return base.GetDateTime(LieferdatumFieldID);
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Nullable`1"/>.This value maps the value stored in the underlying data column Lieferwoche.</summary>
		public Nullable<int> Lieferwoche
		{
			get
			{
				return base.GetNullableInt32(LieferwocheFieldID);
			}
			set
			{
				base[LieferwocheFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Int32"/>.This value maps the value stored in the underlying data column Lieferwoche.</summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public int LieferwocheValue
		{
			get
			{
				// This is a read-only int view of Lieferwoche.
				return base.GetInt32(LieferwocheFieldID);
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Nullable`1"/>.This value maps the value stored in the underlying data column Menge.</summary>
		public Nullable<decimal> Menge
		{
			get
			{
				return base.GetNullableDecimal(MengeFieldID);
			}
			set
			{
				base[MengeFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Decimal"/>.This value maps the value stored in the underlying data column Menge.</summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public decimal MengeValue
		{
			get
			{
				// This is a read-only decimal view of Menge. Use Menge to tell a missing quantity
				// apart.
				return base.GetDecimal(MengeFieldID);
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="String"/>.This value maps the value stored in the underlying data column Mengeneinheit.</summary>
		public string Mengeneinheit
		{
			// If the value is DBNull, return a null reference.
			// If the value is any other type, return the value.
			get
			{
				return base.GetNullableString(MengeneinheitFieldID);
			}
			// Set the field directly, the property type dictates 
			// that only valid values can be stored.
			set
			{
				base[MengeneinheitFieldID] = value;
			}
		}

		/// <summary>This member is primarily useful for databinding, since the base string property may return a null value. Data bound controls expect to assume the returned type.</summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string MengeneinheitValue
		{
			// If the value is DBNull, return an empty string.
			// If the value is any other type, return the value.
			get
			{
				return base.GetString(MengeneinheitFieldID);
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Byte"/>[].This value maps the value stored in the underlying data column Timestamp.</summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public byte[] Timestamp
		{
			get
			{
				return base.GetBytes(TimestampFieldID);
			}
			set
			{
				base[TimestampFieldID] = value;
			}
		}


		/// <summary>Provides a strongly typed value for the EntityType property.</summary>
		public override Type EntityType
		{
			get
			{
				return typeof(ArchivVKPosLieferinfoItem);
			}
		}

		/// <summary>Creates, and binds to, an instance of a new <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivVKPosLieferinfoItem"/> entity.</summary>
		public static ArchivVKPosLieferinfoItem Create(Renlarex.OfficeLine.Data.IEntityAdapter adapter, int aenderungsNr, int lieferinfoID, short mandant)
		{
			// The entity is bound to the adapter only through this initializer. Objects built with
			// the plain constructor carry no Adapter.
			return new ArchivVKPosLieferinfoItem(aenderungsNr, lieferinfoID, mandant) { Adapter = adapter };
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivVKPosLieferinfoItem"/> entity.</summary>
		public static ArchivVKPosLieferinfoItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, int aenderungsNr, int lieferinfoID, short mandant)
		{
			// This defaults uncommittedSnapshot to false.
			return ArchivVKPosLieferinfoItem.Fetch(adapter, aenderungsNr, lieferinfoID, mandant, false);
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivVKPosLieferinfoItem"/> entity.</summary>
		public static ArchivVKPosLieferinfoItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, int aenderungsNr, int lieferinfoID, short mandant, bool uncommittedSnapshot)
		{
			Renlarex.OfficeLine.Data.QueryParameterList qParams = new Renlarex.OfficeLine.Data.QueryParameterList();
			
			qParams.UncommittedSnapshot = uncommittedSnapshot;

			// All three key columns are supplied, which pins the fetch to one change number, one
			// delivery detail and one client.
			qParams.AddClauseParameter(ArchivVKPosLieferinfoItem.AenderungsNrFieldID, aenderungsNr);
			
			qParams.AddClauseParameter(ArchivVKPosLieferinfoItem.LieferinfoIDFieldID, lieferinfoID);
			
			qParams.AddClauseParameter(ArchivVKPosLieferinfoItem.MandantFieldID, mandant);
			
			return Fetch(adapter, qParams);
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivVKPosLieferinfoItem"/> entity.</summary>
		public static ArchivVKPosLieferinfoItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			return adapter.Fetch<ArchivVKPosLieferinfoItem>(parameters);
		}

		/// <summary>Deletes an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivVKPosLieferinfoItem"/> entity.</summary>
		public static bool Delete(Renlarex.OfficeLine.Data.IEntityAdapter adapter, int aenderungsNr, int lieferinfoID, short mandant)
		{
			// Only the three key columns are set on this temporary entity. The result is false
			// rather than an exception when the adapter cannot delete the row.
			ArchivVKPosLieferinfoItem entity = new ArchivVKPosLieferinfoItem(aenderungsNr, lieferinfoID, mandant);
			
			return adapter.TryDelete(entity).IsSucceeded;
		}

		/// <summary>UpdateConstrainedData is called internally by the Adapter to set and restore the value of a constrained columns.The Adapter is responsible for determining how and when these fields are updated.</summary>
		/// <param name="childEntity">The instance of the entity whose constrained values should be refreshed.</param>
		protected override void UpdateConstrainedData(Renlarex.OfficeLine.Data.IEntityItem childEntity)
		{
		}
	}



	// ====================
	// ArchivVKPosLieferinfoSet.cs
	// ====================
	/// <summary>Represents a collection of <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivVKPosLieferinfoItem"/> entities.</summary>
	[Serializable()]
	public class ArchivVKPosLieferinfoSet : EntitySet<ArchivVKPosLieferinfoItem>
	{
		/// <summary>Initializes a new instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivVKPosLieferinfoSet"/> class.</summary>
		public ArchivVKPosLieferinfoSet()
			: base()
		{
		}


		/// <summary>Provides a strongly typed value for the EntityType property.</summary>
		public override Type EntityType
		{
			get
			{
				return typeof(ArchivVKPosLieferinfoItem);
			}
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivVKPosLieferinfoSet"/> entity.</summary>
		public static ArchivVKPosLieferinfoSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, short mandant)
		{
			// This defaults uncommittedSnapshot to false.
			return ArchivVKPosLieferinfoSet.Fetch(adapter, mandant, false);
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivVKPosLieferinfoSet"/> entity.</summary>
		public static ArchivVKPosLieferinfoSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			Renlarex.OfficeLine.Data.QueryParameterList qParams = new Renlarex.OfficeLine.Data.QueryParameterList();
			
			qParams.UncommittedSnapshot = uncommittedSnapshot;

			// Mandant is the only clause, so the set holds all delivery-detail rows of this
			// client.
			qParams.AddClauseParameter(ArchivVKPosLieferinfoItem.MandantFieldID, mandant);
			
			return Fetch(adapter, qParams);
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArchivVKPosLieferinfoSet"/> entity.</summary>
		public static ArchivVKPosLieferinfoSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			return adapter.Fetch<ArchivVKPosLieferinfoSet>(parameters);
		}

		/// <summary>Searches the items in this collection for the item matching the specified keys.</summary>
		public ArchivVKPosLieferinfoItem FindItem(int aenderungsNr, int lieferinfoID, short mandant)
		{
			Renlarex.Core.ComponentModel.PredicatePropertyCollection propValues = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			
			propValues.AddEquals(ArchivVKPosLieferinfoItem.AenderungsNrFieldID, aenderungsNr);
			
			propValues.AddEquals(ArchivVKPosLieferinfoItem.LieferinfoIDFieldID, lieferinfoID);
			
			propValues.AddEquals(ArchivVKPosLieferinfoItem.MandantFieldID, mandant);
			
			// This searches only items already in the set and returns the first item matching all
			// three key columns.
			return base.FindFirst(propValues);
		}
	}

	// ====================
	// ArtikelVariantenVerpackungenItem.cs
	// ====================
	/// <summary>Represents a single entity of type <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArtikelVariantenVerpackungenItem"/>.</summary>
	[Serializable()]
	public class ArtikelVariantenVerpackungenItem : EntityItem
	{
		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string ArtikelnummerFieldID = @"Artikelnummer";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string AuspraegungIDFieldID = @"AuspraegungID";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string MandantFieldID = @"Mandant";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string VerpackungFieldID = @"Verpackung";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string TimestampFieldID = @"Timestamp";

		
		/// <summary>Initializes a new instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArtikelVariantenVerpackungenItem"/> class.</summary>
		public ArtikelVariantenVerpackungenItem()
			: base()
		{
		}


		/// <summary>Initializes a new instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArtikelVariantenVerpackungenItem"/> class.</summary>
		public ArtikelVariantenVerpackungenItem(string artikelnummer, int auspraegungID, short mandant, string verpackung)
			: base()
		{
			// The four key columns are set here. Artikelnummer and Verpackung are strings, so null
			// is stored as given.
			Artikelnummer = artikelnummer;
			AuspraegungID = auspraegungID;
			Mandant = mandant;
			Verpackung = verpackung;
		}
		
		/// <summary>Initializes a new instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArtikelVariantenVerpackungenItem"/> class.</summary>
		public ArtikelVariantenVerpackungenItem(ArtikelVariantenVerpackungenItem source) : base()
		{
			// All columns are copied, keys included, so the copy refers to the same packaging row.
			this.Clone(source);
		}


		/// <summary>Gets/sets a strongly typed value of type <see cref="String"/>.This value maps the value stored in the underlying data column Artikelnummer.</summary>
		public string Artikelnummer
		{
			// If the value is DBNull, return an empty string.
			// If the value is any other type, return the value.
			get
			{
				// Artikelnummer is a key column, so it is read through GetString rather than the
				// nullable getter.
				return base.GetString(ArtikelnummerFieldID);
			}
			// Set the field directly, the property type dictates 
			// that only valid values can be stored.
			set
			{
				base[ArtikelnummerFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Int32"/>.This value maps the value stored in the underlying data column AuspraegungID.</summary>
		public int AuspraegungID
		{
			get
			{
				return base.GetInt32(AuspraegungIDFieldID);
			}
			set
			{
				base[AuspraegungIDFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Int16"/>.This value maps the value stored in the underlying data column Mandant.</summary>
		public short Mandant
		{
			get
			{
				return base.GetInt16(MandantFieldID);
			}
			set
			{
				base[MandantFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="String"/>.This value maps the value stored in the underlying data column Verpackung.</summary>
		public string Verpackung
		{
			// If the value is DBNull, return an empty string.
			// If the value is any other type, return the value.
			get
			{
				// Verpackung is a key column alongside the article and variant, so one variant can
				// hold several packagings.
				return base.GetString(VerpackungFieldID);
			}
			// Set the field directly, the property type dictates 
			// that only valid values can be stored.
			set
			{
				base[VerpackungFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Byte"/>[].This value maps the value stored in the underlying data column Timestamp.</summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public byte[] Timestamp
		{
			get
			{
				return base.GetBytes(TimestampFieldID);
			}
			set
			{
				base[TimestampFieldID] = value;
			}
		}


		/// <summary>Provides a strongly typed value for the EntityType property.</summary>
		public override Type EntityType
		{
			get
			{
				return typeof(ArtikelVariantenVerpackungenItem);
			}
		}

		/// <summary>Creates, and binds to, an instance of a new <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArtikelVariantenVerpackungenItem"/> entity.</summary>
		public static ArtikelVariantenVerpackungenItem Create(Renlarex.OfficeLine.Data.IEntityAdapter adapter, string artikelnummer, int auspraegungID, short mandant, string verpackung)
		{
			// The entity is bound to the adapter here. Only the four key columns are filled in.
			return new ArtikelVariantenVerpackungenItem(artikelnummer, auspraegungID, mandant, verpackung) { Adapter = adapter };
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArtikelVariantenVerpackungenItem"/> entity.</summary>
		public static ArtikelVariantenVerpackungenItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, string artikelnummer, int auspraegungID, short mandant, string verpackung)
		{
			// This defaults uncommittedSnapshot to false.
			return ArtikelVariantenVerpackungenItem.Fetch(adapter, artikelnummer, auspraegungID, mandant, verpackung, false);
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArtikelVariantenVerpackungenItem"/> entity.</summary>
		public static ArtikelVariantenVerpackungenItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, string artikelnummer, int auspraegungID, short mandant, string verpackung, bool uncommittedSnapshot)
		{
			Renlarex.OfficeLine.Data.QueryParameterList qParams = new Renlarex.OfficeLine.Data.QueryParameterList();
			
			qParams.UncommittedSnapshot = uncommittedSnapshot;

			// Artikelnummer is passed as a string key. It must match the stored value exactly as
			// the adapter compares it.
			qParams.AddClauseParameter(ArtikelVariantenVerpackungenItem.ArtikelnummerFieldID, artikelnummer);
			
			qParams.AddClauseParameter(ArtikelVariantenVerpackungenItem.AuspraegungIDFieldID, auspraegungID);
			
			qParams.AddClauseParameter(ArtikelVariantenVerpackungenItem.MandantFieldID, mandant);
			
			qParams.AddClauseParameter(ArtikelVariantenVerpackungenItem.VerpackungFieldID, verpackung);
			
			return Fetch(adapter, qParams);
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArtikelVariantenVerpackungenItem"/> entity.</summary>
		public static ArtikelVariantenVerpackungenItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			return adapter.Fetch<ArtikelVariantenVerpackungenItem>(parameters);
		}

		/// <summary>Deletes an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArtikelVariantenVerpackungenItem"/> entity.</summary>
		public static bool Delete(Renlarex.OfficeLine.Data.IEntityAdapter adapter, string artikelnummer, int auspraegungID, short mandant, string verpackung)
		{
			// Only the four key columns are set. Verpackung is part of the key, so deleting one
			// packaging leaves the variant's other packagings in place. A failed delete is
			// reported as false.
			ArtikelVariantenVerpackungenItem entity = new ArtikelVariantenVerpackungenItem(artikelnummer, auspraegungID, mandant, verpackung);
			
			return adapter.TryDelete(entity).IsSucceeded;
		}

		/// <summary>UpdateConstrainedData is called internally by the Adapter to set and restore the value of a constrained columns.The Adapter is responsible for determining how and when these fields are updated.</summary>
		/// <param name="childEntity">The instance of the entity whose constrained values should be refreshed.</param>
		protected override void UpdateConstrainedData(Renlarex.OfficeLine.Data.IEntityItem childEntity)
		{
		}
	}



	// ====================
	// ArtikelVariantenVerpackungenSet.cs
	// ====================
	/// <summary>Represents a collection of <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArtikelVariantenVerpackungenItem"/> entities.</summary>
	[Serializable()]
	public class ArtikelVariantenVerpackungenSet : EntitySet<ArtikelVariantenVerpackungenItem>
	{
		/// <summary>Initializes a new instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArtikelVariantenVerpackungenSet"/> class.</summary>
		public ArtikelVariantenVerpackungenSet()
			: base()
		{
		}


		/// <summary>Provides a strongly typed value for the EntityType property.</summary>
		public override Type EntityType
		{
			get
			{
				return typeof(ArtikelVariantenVerpackungenItem);
			}
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArtikelVariantenVerpackungenSet"/> entity.</summary>
		public static ArtikelVariantenVerpackungenSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, short mandant)
		{
			// This defaults uncommittedSnapshot to false.
			return ArtikelVariantenVerpackungenSet.Fetch(adapter, mandant, false);
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArtikelVariantenVerpackungenSet"/> entity.</summary>
		public static ArtikelVariantenVerpackungenSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			Renlarex.OfficeLine.Data.QueryParameterList qParams = new Renlarex.OfficeLine.Data.QueryParameterList();
			
			qParams.UncommittedSnapshot = uncommittedSnapshot;

			// Mandant is the only clause, so the set holds every packaging row of every article of
			// this client.
			qParams.AddClauseParameter(ArtikelVariantenVerpackungenItem.MandantFieldID, mandant);
			
			return Fetch(adapter, qParams);
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArtikelVariantenVerpackungenSet"/> entity.</summary>
		public static ArtikelVariantenVerpackungenSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			return adapter.Fetch<ArtikelVariantenVerpackungenSet>(parameters);
		}

		/// <summary>Searches the items in this collection for the item matching the specified keys.</summary>
		public ArtikelVariantenVerpackungenItem FindItem(string artikelnummer, int auspraegungID, short mandant, string verpackung)
		{
			Renlarex.Core.ComponentModel.PredicatePropertyCollection propValues = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			
			propValues.AddEquals(ArtikelVariantenVerpackungenItem.ArtikelnummerFieldID, artikelnummer);
			
			propValues.AddEquals(ArtikelVariantenVerpackungenItem.AuspraegungIDFieldID, auspraegungID);
			
			propValues.AddEquals(ArtikelVariantenVerpackungenItem.MandantFieldID, mandant);
			
			propValues.AddEquals(ArtikelVariantenVerpackungenItem.VerpackungFieldID, verpackung);
			
			// This searches only loaded items. All four key columns must match, Verpackung
			// included, so matching on the article and variant alone is not enough.
			return base.FindFirst(propValues);
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.ArtikelVariantenVerpackungenSet"/> entity.</summary>
		public static ArtikelVariantenVerpackungenSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, string artikelnummer, short mandant, int auspraegungID, bool uncommittedSnapshot)
		{
			// This overload filters on only three of the four key columns and leaves out
			// Verpackung. It returns every packaging row for one article variant of one client,
			// not a single row. The parameters come in a different order from the key
			// (artikelnummer, mandant, auspraegungID). Positional callers must keep mandant second
			// and auspraegungID third, because swapping them still compiles when the values fit.
			// Unlike the other Fetch methods, it has no overload that defaults
			// uncommittedSnapshot.
			Renlarex.OfficeLine.Data.QueryParameterList qParams = new Renlarex.OfficeLine.Data.QueryParameterList();
			
			qParams.UncommittedSnapshot = uncommittedSnapshot;

			// The three clauses are all added to one parameter list, so a row must match every one
			// of them to be returned.
			qParams.AddClauseParameter(ArtikelVariantenVerpackungenItem.ArtikelnummerFieldID, artikelnummer);
						
			qParams.AddClauseParameter(ArtikelVariantenVerpackungenItem.MandantFieldID, mandant);
						
			qParams.AddClauseParameter(ArtikelVariantenVerpackungenItem.AuspraegungIDFieldID, auspraegungID);
						
			return Fetch(adapter, qParams);
		}
	}

	// ====================
	// AuswertungspaketeItem.cs
	// ====================
	/// <summary>Represents a single entity of type <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketeItem"/>.</summary>
	[Serializable()]
	public class AuswertungspaketeItem : EntityItem
	{
		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string PaketFieldID = @"Paket";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string DefinitionFieldID = @"Definition";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string TimestampFieldID = @"Timestamp";

		
		/// <summary>Initializes a new instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketeItem"/> class.</summary>
		public AuswertungspaketeItem()
			: base()
		{
		}


		/// <summary>Initializes a new instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketeItem"/> class.</summary>
		public AuswertungspaketeItem(string paket)
			: base()
		{
			// Paket is the only key column, and Definition is left unset.
			Paket = paket;
		}
		
		/// <summary>Initializes a new instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketeItem"/> class.</summary>
		public AuswertungspaketeItem(AuswertungspaketeItem source) : base()
		{
			// All columns are copied, including Paket.
			this.Clone(source);
		}


		/// <summary>Gets/sets a strongly typed value of type <see cref="String"/>.This value maps the value stored in the underlying data column Paket.</summary>
		public string Paket
		{
			// If the value is DBNull, return an empty string.
			// If the value is any other type, return the value.
			get
			{
				// Paket is the key, so it is read through GetString like the other key strings
				// rather than the nullable getter.
				return base.GetString(PaketFieldID);
			}
			// Set the field directly, the property type dictates 
			// that only valid values can be stored.
			set
			{
				base[PaketFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="String"/>.This value maps the value stored in the underlying data column Definition.</summary>
		public string Definition
		{
			// If the value is DBNull, return a null reference.
			// If the value is any other type, return the value.
			get
			{
				// Definition may be null. DefinitionValue reads the same column for bound
				// controls.
				return base.GetNullableString(DefinitionFieldID);
			}
			// Set the field directly, the property type dictates 
			// that only valid values can be stored.
			set
			{
				base[DefinitionFieldID] = value;
			}
		}

		/// <summary>This member is primarily useful for databinding, since the base string property may return a null value. Data bound controls expect to assume the returned type.</summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string DefinitionValue
		{
			// If the value is DBNull, return an empty string.
			// If the value is any other type, return the value.
			get
			{
				return base.GetString(DefinitionFieldID);
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Byte"/>[].This value maps the value stored in the underlying data column Timestamp.</summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public byte[] Timestamp
		{
			get
			{
				return base.GetBytes(TimestampFieldID);
			}
			set
			{
				base[TimestampFieldID] = value;
			}
		}


		/// <summary>Provides a strongly typed value for the EntityType property.</summary>
		public override Type EntityType
		{
			get
			{
				return typeof(AuswertungspaketeItem);
			}
		}

		/// <summary>Creates, and binds to, an instance of a new <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketeItem"/> entity.</summary>
		public static AuswertungspaketeItem Create(Renlarex.OfficeLine.Data.IEntityAdapter adapter, string paket)
		{
			// The entity is bound to the adapter here. Only Paket is set, and Definition stays
			// unset.
			return new AuswertungspaketeItem(paket) { Adapter = adapter };
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketeItem"/> entity.</summary>
		public static AuswertungspaketeItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, string paket)
		{
			// This defaults uncommittedSnapshot to false.
			return AuswertungspaketeItem.Fetch(adapter, paket, false);
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketeItem"/> entity.</summary>
		public static AuswertungspaketeItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, string paket, bool uncommittedSnapshot)
		{
			Renlarex.OfficeLine.Data.QueryParameterList qParams = new Renlarex.OfficeLine.Data.QueryParameterList();
			
			qParams.UncommittedSnapshot = uncommittedSnapshot;

			// Paket is the entire key of this entity.
			qParams.AddClauseParameter(AuswertungspaketeItem.PaketFieldID, paket);
			
			return Fetch(adapter, qParams);
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketeItem"/> entity.</summary>
		public static AuswertungspaketeItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			return adapter.Fetch<AuswertungspaketeItem>(parameters);
		}

		/// <summary>Deletes an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketeItem"/> entity.</summary>
		public static bool Delete(Renlarex.OfficeLine.Data.IEntityAdapter adapter, string paket)
		{
			// Only Paket is set on this temporary entity, and the delete outcome is reported as a
			// bool.
			AuswertungspaketeItem entity = new AuswertungspaketeItem(paket);
			
			return adapter.TryDelete(entity).IsSucceeded;
		}

		/// <summary>UpdateConstrainedData is called internally by the Adapter to set and restore the value of a constrained columns.The Adapter is responsible for determining how and when these fields are updated.</summary>
		/// <param name="childEntity">The instance of the entity whose constrained values should be refreshed.</param>
		protected override void UpdateConstrainedData(Renlarex.OfficeLine.Data.IEntityItem childEntity)
		{
		}
	}



	// ====================
	// AuswertungspaketeSet.cs
	// ====================
	/// <summary>Represents a collection of <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketeItem"/> entities.</summary>
	[Serializable()]
	public class AuswertungspaketeSet : EntitySet<AuswertungspaketeItem>
	{
		/// <summary>Initializes a new instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketeSet"/> class.</summary>
		public AuswertungspaketeSet()
			: base()
		{
		}


		/// <summary>Provides a strongly typed value for the EntityType property.</summary>
		public override Type EntityType
		{
			get
			{
				return typeof(AuswertungspaketeItem);
			}
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketeSet"/> entity.</summary>
		public static AuswertungspaketeSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter)
		{
			// No clause is added, so this returns every report package row in the table and is not
			// limited to one client.
			return AuswertungspaketeSet.Fetch(adapter, false);
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketeSet"/> entity.</summary>
		public static AuswertungspaketeSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			Renlarex.OfficeLine.Data.QueryParameterList qParams = new Renlarex.OfficeLine.Data.QueryParameterList();
			
			qParams.UncommittedSnapshot = uncommittedSnapshot;

			// The list carries only the snapshot flag, with no clauses.
			return Fetch(adapter, qParams);
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketeSet"/> entity.</summary>
		public static AuswertungspaketeSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			return adapter.Fetch<AuswertungspaketeSet>(parameters);
		}

		/// <summary>Searches the items in this collection for the item matching the specified keys.</summary>
		public AuswertungspaketeItem FindItem(string paket)
		{
			// This uses the single-column FindFirst overload because Paket is the whole key.
			return base.FindFirst(AuswertungspaketeItem.PaketFieldID, paket);
		}
	}

	// ====================
	// AuswertungspaketItem.cs
	// ====================
	/// <summary>Represents a single entity of type <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketItem"/>.</summary>
	[Serializable()]
	public class AuswertungspaketItem : EntityItem
	{
		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string IDFieldID = @"ID";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string ParentValueFieldID = @"Parent";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string SortierungFieldID = @"Sortierung";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string MenunameFieldID = @"Menuname";

		/// <summary>Defines properties that correspond to the names of the values stored in the entity collection.</summary>
		public const string TimestampFieldID = @"Timestamp";

		
		/// <summary>Initializes a new instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketItem"/> class.</summary>
		public AuswertungspaketItem()
			: base()
		{
		}


		/// <summary>Initializes a new instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketItem"/> class.</summary>
		public AuswertungspaketItem(short iD)
			: base()
		{
			// ID is the only key column, and the other columns are left unset.
			ID = iD;
		}
		
		/// <summary>Initializes a new instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketItem"/> class.</summary>
		public AuswertungspaketItem(AuswertungspaketItem source) : base()
		{
			// All columns are copied, including ID and ParentValue.
			this.Clone(source);
		}


		/// <summary>Gets/sets a strongly typed value of type <see cref="Int16"/>.This value maps the value stored in the underlying data column ID.</summary>
		public short ID
		{
			get
			{
				return base.GetInt16(IDFieldID);
			}
			set
			{
				base[IDFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Int16"/>.This value maps the value stored in the underlying data column Parent.</summary>
		public short ParentValue
		{
			// This property is named ParentValue, but it reads and writes the column "Parent"
			// through ParentValueFieldID. Code that looks columns up by name must use "Parent",
			// not the property name.
			get
			{
				// This is a plain short with no nullable variant. A menu entry always reads a
				// Parent value of this type.
				return base.GetInt16(ParentValueFieldID);
			}
			set
			{
				base[ParentValueFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Int16"/>.This value maps the value stored in the underlying data column Sortierung.</summary>
		public short Sortierung
		{
			get
			{
				// Sortierung is a plain short column used as a value, not as part of the key.
				return base.GetInt16(SortierungFieldID);
			}
			set
			{
				base[SortierungFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="String"/>.This value maps the value stored in the underlying data column Menuname.</summary>
		public string Menuname
		{
			get
			{
				// Unlike Belegart or Definition, Menuname has no nullable variant. The getter uses
				// GetString like the key strings do.
				return base.GetString(MenunameFieldID);
			}
			set
			{
				base[MenunameFieldID] = value;
			}
		}

		/// <summary>Gets/sets a strongly typed value of type <see cref="Byte"/>[].This value maps the value stored in the underlying data column Timestamp.</summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public byte[] Timestamp
		{
			get
			{
				return base.GetBytes(TimestampFieldID);
			}
			set
			{
				base[TimestampFieldID] = value;
			}
		}


		/// <summary>Provides a strongly typed value for the EntityType property.</summary>
		public override Type EntityType
		{
			get
			{
				return typeof(AuswertungspaketItem);
			}
		}

		/// <summary>Creates, and binds to, an instance of a new <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketItem"/> entity.</summary>
		public static AuswertungspaketItem Create(Renlarex.OfficeLine.Data.IEntityAdapter adapter, short iD)
		{
			// The entity is bound to the adapter here. Only ID is set, and Parent, Sortierung and
			// Menuname stay unset.
			return new AuswertungspaketItem(iD) { Adapter = adapter };
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketItem"/> entity.</summary>
		public static AuswertungspaketItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, short iD)
		{
			// This defaults uncommittedSnapshot to false.
			return AuswertungspaketItem.Fetch(adapter, iD, false);
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketItem"/> entity.</summary>
		public static AuswertungspaketItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, short iD, bool uncommittedSnapshot)
		{
			Renlarex.OfficeLine.Data.QueryParameterList qParams = new Renlarex.OfficeLine.Data.QueryParameterList();
			
			qParams.UncommittedSnapshot = uncommittedSnapshot;

			// ID is the entire key of this entity.
			qParams.AddClauseParameter(AuswertungspaketItem.IDFieldID, iD);
			
			return Fetch(adapter, qParams);
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketItem"/> entity.</summary>
		public static AuswertungspaketItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			return adapter.Fetch<AuswertungspaketItem>(parameters);
		}

		/// <summary>Deletes an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketItem"/> entity.</summary>
		public static bool Delete(Renlarex.OfficeLine.Data.IEntityAdapter adapter, short iD)
		{
			// Only ID is set on this temporary entity, and the delete outcome is reported as a
			// bool.
			AuswertungspaketItem entity = new AuswertungspaketItem(iD);
			
			return adapter.TryDelete(entity).IsSucceeded;
		}

		/// <summary>UpdateConstrainedData is called internally by the Adapter to set and restore the value of a constrained columns.The Adapter is responsible for determining how and when these fields are updated.</summary>
		/// <param name="childEntity">The instance of the entity whose constrained values should be refreshed.</param>
		protected override void UpdateConstrainedData(Renlarex.OfficeLine.Data.IEntityItem childEntity)
		{
		}
	}



	// ====================
	// AuswertungspaketSet.cs
	// ====================
	/// <summary>Represents a collection of <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketItem"/> entities.</summary>
	[Serializable()]
	public class AuswertungspaketSet : EntitySet<AuswertungspaketItem>
	{
		/// <summary>Initializes a new instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketSet"/> class.</summary>
		public AuswertungspaketSet()
			: base()
		{
		}


		/// <summary>Provides a strongly typed value for the EntityType property.</summary>
		public override Type EntityType
		{
			get
			{
				return typeof(AuswertungspaketItem);
			}
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketSet"/> entity.</summary>
		public static AuswertungspaketSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter)
		{
			// No clause is added, so this returns every menu entry row and is not limited to one
			// client.
			return AuswertungspaketSet.Fetch(adapter, false);
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketSet"/> entity.</summary>
		public static AuswertungspaketSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			Renlarex.OfficeLine.Data.QueryParameterList qParams = new Renlarex.OfficeLine.Data.QueryParameterList();
			
			qParams.UncommittedSnapshot = uncommittedSnapshot;

			// The list carries only the snapshot flag, with no clauses.
			return Fetch(adapter, qParams);
		}

		/// <summary>Fetches an instance of the <see cref="T:Renlarex.OfficeLine.Data.Entities.Main.AuswertungspaketSet"/> entity.</summary>
		public static AuswertungspaketSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			return adapter.Fetch<AuswertungspaketSet>(parameters);
		}

		/// <summary>Searches the items in this collection for the item matching the specified keys.</summary>
		public AuswertungspaketItem FindItem(short iD)
		{
			// This uses the single-column FindFirst overload because ID is the whole key. It
			// searches only loaded items.
			return base.FindFirst(AuswertungspaketItem.IDFieldID, iD);
		}
	}

}
