namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Definition of the entity item PpsKalkAngebotKopfItem.
	/// </summary>
	[System.Serializable()]
	public class PpsKalkAngebotKopfItem : EntityItem
	{

		/// <summary>
		/// The identifier for the 'AngKalkId' field.
		/// </summary>
		public const string AngKalkIdFieldID = "AngKalkId";

		/// <summary>
		/// The identifier for the 'Mandant' field.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// The identifier for the 'BelId' field.
		/// </summary>
		public const string BelIdFieldID = "BelId";

		/// <summary>
		/// The identifier for the 'Kto' field.
		/// </summary>
		public const string KtoFieldID = "Kto";

		/// <summary>
		/// The identifier for the 'Belegjahr' field.
		/// </summary>
		public const string BelegjahrFieldID = "Belegjahr";

		/// <summary>
		/// The identifier for the 'Belegnummer' field.
		/// </summary>
		public const string BelegnummerFieldID = "Belegnummer";

		/// <summary>
		/// The identifier for the 'Belegdatum' field.
		/// </summary>
		public const string BelegdatumFieldID = "Belegdatum";

		/// <summary>
		/// The identifier for the 'Kalkulationsdatum' field.
		/// </summary>
		public const string KalkulationsdatumFieldID = "Kalkulationsdatum";

		/// <summary>
		/// The identifier for the 'Benutzer' field.
		/// </summary>
		public const string BenutzerFieldID = "Benutzer";

		/// <summary>
		/// The identifier for the 'Kalkulationsschema' field.
		/// </summary>
		public const string KalkulationsschemaFieldID = "Kalkulationsschema";

		/// <summary>
		/// The identifier for the 'Timestamp' field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKalkAngebotKopfItem"/> class.
		/// </summary>
		public PpsKalkAngebotKopfItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKalkAngebotKopfItem"/> class.
		/// </summary>
		/// <param name="angKalkId">The identifier of the item.</param>
		/// <param name="mandant">The position for the related 'Mandant' field.</param>
		public PpsKalkAngebotKopfItem(int angKalkId, short mandant)
		{
			// ID and client company together form the key; the positions of this header are loaded
			// with the same pair.
			AngKalkId = angKalkId;
			Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKalkAngebotKopfItem"/> class.
		/// </summary>
		/// <param name="source">The source item.</param>
		public PpsKalkAngebotKopfItem(PpsKalkAngebotKopfItem source)
		{
			// Clone copies all fields, then the ID is reset to 0 so the copy does not keep the key
			// of the source and can be saved as a new header.
			Clone(source);
			// Without this reset the copy would address the same row as its source.
			AngKalkId = 0;
		}
		/// <summary>
		/// Gets or sets the first key value (angKalkId).
		/// </summary>
		public int AngKalkId
		{
			get
			{
				return GetInt32(AngKalkIdFieldID);
			}
			set
			{
				this[AngKalkIdFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the second key value (mandant).
		/// </summary>
		public short Mandant
		{
			get
			{
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the 'BelId' field for a null value.
		/// </summary>
		public System.Nullable<int> BelId
		{
			get
			{
				// The nullable getter keeps a missing document link apart from a real ID;
				// BelIdValue folds null into Int32.MinValue.
				return GetNullableInt32(BelIdFieldID);
			}
			set
			{
				this[BelIdFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the 'BelId' field or a default value ([System.Int32.MinValue]) in the case of null.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int BelIdValue
		{
			get
			{
				return GetInt32(BelIdFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the 'Kto' field for a null value.
		/// </summary>
		public string Kto
		{
			get
			{
				return GetNullableString(KtoFieldID);
			}
			set
			{
				this[KtoFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the 'Kto' field or a default value ([String.Empty]) in the case of null.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string KtoValue
		{
			get
			{
				return GetString(KtoFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the 'Belegjahr' field for a null value.
		/// </summary>
		public System.Nullable<short> Belegjahr
		{
			get
			{
				// A null year reads as Int16.MinValue through BelegjahrValue; check this nullable
				// getter before using the year.
				return GetNullableInt16(BelegjahrFieldID);
			}
			set
			{
				this[BelegjahrFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the 'Belegjahr' field or a default value ([System.Int16.MinValue]) in the case of null.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short BelegjahrValue
		{
			get
			{
				return GetInt16(BelegjahrFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the 'Belegnummer' field for a null value.
		/// </summary>
		public System.Nullable<int> Belegnummer
		{
			get
			{
				return GetNullableInt32(BelegnummerFieldID);
			}
			set
			{
				this[BelegnummerFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the 'Belegnummer' field or a default value ([System.Int32.MinValue]) in the case of null.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int BelegnummerValue
		{
			get
			{
				return GetInt32(BelegnummerFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the 'Belegdatum' field for a null value.
		/// </summary>
		public System.Nullable<System.DateTime> Belegdatum
		{
			get
			{
				// A null date reads as DateTime.MinValue through BelegdatumValue.
				return GetNullableDateTime(BelegdatumFieldID);
			}
			set
			{
				this[BelegdatumFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the 'Belegdatum' field or a default value ([System.DateTime.MinValue]) in the case of null.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.DateTime BelegdatumValue
		{
			get
			{
				return GetDateTime(BelegdatumFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the 'Kalkulationsdatum' field for a null value.
		/// </summary>
		public System.Nullable<System.DateTime> Kalkulationsdatum
		{
			get
			{
				// A null calculation date reads as DateTime.MinValue through
				// KalkulationsdatumValue.
				return GetNullableDateTime(KalkulationsdatumFieldID);
			}
			set
			{
				this[KalkulationsdatumFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the 'Kalkulationsdatum' field or a default value ([System.DateTime.MinValue]) in the case of null.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.DateTime KalkulationsdatumValue
		{
			get
			{
				return GetDateTime(KalkulationsdatumFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the 'Benutzer' field for a null value.
		/// </summary>
		public string Benutzer
		{
			get
			{
				return GetNullableString(BenutzerFieldID);
			}
			set
			{
				this[BenutzerFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the 'Benutzer' field or a default value ([String.Empty]) in the case of null.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string BenutzerValue
		{
			get
			{
				return GetString(BenutzerFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the 'Kalkulationsschema' field for a null value.
		/// </summary>
		public string Kalkulationsschema
		{
			get
			{
				return GetNullableString(KalkulationsschemaFieldID);
			}
			set
			{
				this[KalkulationsschemaFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the 'Kalkulationsschema' field or a default value ([String.Empty]) in the case of null.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string KalkulationsschemaValue
		{
			get
			{
				return GetString(KalkulationsschemaFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the 'Timestamp' field.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				// The timestamp is a row version read from storage and hidden from binding.
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the type of this entity.
		/// </summary>
		public override System.Type EntityType
		{
			get
			{
				return typeof(PpsKalkAngebotKopfItem);
			}
		}

		/// <summary>
		/// Gets the 'RelatedPpsKalkAngebotPos' related entity.
		/// </summary>
		[TypeContained(typeof(PpsKalkAngebotPosItem))]
		public PpsKalkAngebotPosSet RelatedPpsKalkAngebotPos
		{
			get
			{
				// The positions are cached in the container under this name, so later reads return
				// the same set and its changes instead of fetching again.
				PpsKalkAngebotPosSet set = ((PpsKalkAngebotPosSet)(Container.GetChild("RelatedPpsKalkAngebotPos")));
				if ((set == null))
				{
					// On the first read the positions are loaded or, for a new header, created
					// empty.
					set = GetRelatedPpsKalkAngebotPos();
					// The parent link ties the set to this header, so positions added to it
					// receive the header key through UpdateConstrainedData.
					set.Parent = this;
					// The name here must match the name read above, or every access would load the
					// positions again.
					Container.AddChild("RelatedPpsKalkAngebotPos", set);
				}
				return set;
			}
		}

		/// <summary>
		/// Creates a new instance of the <see cref="PpsKalkAngebotKopfItem"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter (can be null).</param>
		/// <param name="angKalkId">The 'AngKalkId' key value.</param>
		/// <param name="mandant">The 'Mandant' key value.</param>
		/// <returns>
		/// Return a new instance of the <see cref="PpsKalkAngebotKopfItem"/> class.
		/// </returns>
		public static PpsKalkAngebotKopfItem Create(IEntityAdapter adapter, int angKalkId, short mandant)
		{
			// Create only builds the header in memory; the adapter writes it on save.
			PpsKalkAngebotKopfItem item = new PpsKalkAngebotKopfItem(angKalkId, mandant);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Fetches an instance of the <see cref="PpsKalkAngebotKopfItem"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="angKalkId">The 'AngKalkId' key value.</param>
		/// <param name="mandant">The 'Mandant' key value.</param>
		/// <returns>Returns an instance of the <see cref="PpsKalkAngebotKopfItem"/> class.</returns>
		public static PpsKalkAngebotKopfItem Fetch(IEntityAdapter adapter, int angKalkId, short mandant)
		{
			// The short overload fetches without the uncommitted snapshot option.
			return Fetch(adapter, angKalkId, mandant, false);
		}

		/// <summary>
		/// Fetches an instance of the <see cref="PpsKalkAngebotKopfItem"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="angKalkId">The 'AngKalkId' key value.</param>
		/// <param name="mandant">The 'Mandant' key value.</param>
		/// <param name="uncommittedSnapshot">Indicates whether to fetch with an uncommitted snapshot isolation (can be ignored on most database).</param>
		/// <returns>Returns an instance of the <see cref="PpsKalkAngebotKopfItem"/> class.</returns>
		public static PpsKalkAngebotKopfItem Fetch(IEntityAdapter adapter, int angKalkId, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(AngKalkIdFieldID, angKalkId);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an instance of the <see cref="PpsKalkAngebotKopfItem"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="parameters">A list of query parameters.</param>
		/// <returns>Returns an instance of the <see cref="PpsKalkAngebotKopfItem"/> class.</returns>
		public static PpsKalkAngebotKopfItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsKalkAngebotKopfItem>(parameters);
		}

		/// <summary>
		/// Deletes the corresponding instance of <see cref="PpsKalkAngebotKopfItem"/>.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="angKalkId">The 'AngKalkId' key value.</param>
		/// <param name="mandant">The 'Mandant' key value.</param>
		/// <returns>Returns true if the corresponding entity was found and deleted; otherwise false.</returns>
		public static bool Delete(IEntityAdapter adapter, int angKalkId, short mandant)
		{
			PpsKalkAngebotKopfItem item = new PpsKalkAngebotKopfItem(angKalkId, mandant);
			// Delete builds a header with just the key; the result is false when the adapter
			// reports no success.
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Gets the 'RelatedPpsKalkAngebotPos' related entity.
		/// </summary>
		public PpsKalkAngebotPosSet GetRelatedPpsKalkAngebotPos()
		{
			// A new header has not been saved yet, so there are no stored positions to query and
			// an empty set is returned instead.
			if ((State == EntityDataState.New))
			{
				return new PpsKalkAngebotPosSet();
			}
			// For a stored header the positions are fetched by this header's ID and client
			// company.
			return PpsKalkAngebotPosSet.Fetch(Adapter, AngKalkId, Mandant, false);
		}

		/// <summary>
		/// Updates the constrained data automatically (abstract method implementation).
		/// </summary>
		/// <param name="childEntity">The description item related to the foreign key.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// Each position added under this header gets the header's ID and client company, so
			// the foreign key always follows the header even after its ID changes.
			if ((childEntity is PpsKalkAngebotPosItem))
			{
				((PpsKalkAngebotPosItem)(childEntity)).AngKalkId = AngKalkId;
				((PpsKalkAngebotPosItem)(childEntity)).Mandant = Mandant;
				// Other child types are ignored.
				return;
			}
		}
	}
}
