namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Definition of the entity item PpsFormelPositionenItem.
	/// </summary>
	[System.Serializable()]
	public class PpsFormelPositionenItem : EntityItem
	{

		/// <summary>
		/// The identifier for the 'FormelID' field.
		/// </summary>
		public const string FormelIDFieldID = "FormelID";

		/// <summary>
		/// The identifier for the 'Position' field.
		/// </summary>
		public const string PositionFieldID = "Position";

		/// <summary>
		/// The identifier for the 'Mandant' field.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// The identifier for the 'Name' field.
		/// </summary>
		public const string NameFieldID = "Name";

		/// <summary>
		/// The identifier for the 'Typ' field.
		/// </summary>
		public const string TypFieldID = "Typ";

		/// <summary>
		/// The identifier for the 'Wert' field.
		/// </summary>
		public const string WertFieldID = "Wert";

		/// <summary>
		/// The identifier for the 'Bezeichnung' field.
		/// </summary>
		public const string BezeichnungFieldID = "Bezeichnung";

		/// <summary>
		/// The identifier for the 'Einheit' field.
		/// </summary>
		public const string EinheitFieldID = "Einheit";

		/// <summary>
		/// The identifier for the 'Nks' field.
		/// </summary>
		public const string NksFieldID = "Nks";

		/// <summary>
		/// The identifier for the 'IstParameter' field.
		/// </summary>
		public const string IstParameterFieldID = "IstParameter";

		/// <summary>
		/// The identifier for the 'Timestamp' field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsFormelPositionenItem"/> class.
		/// </summary>
		public PpsFormelPositionenItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsFormelPositionenItem"/> class.
		/// </summary>
		/// <param name="formelID">The identifier of the item.</param>
		/// <param name="position">The position for the related 'Position' field.</param>
		/// <param name="mandant">The position for the related 'Mandant' field.</param>
		public PpsFormelPositionenItem(string formelID, short position, short mandant)
		{
			// The three values together form the key that Fetch, Delete and FindItem match on, so
			// an item built here addresses exactly one stored row per client company.
			FormelID = formelID;
			Position = position;
			Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsFormelPositionenItem"/> class.
		/// </summary>
		/// <param name="source">The source item.</param>
		public PpsFormelPositionenItem(PpsFormelPositionenItem source)
		{
			// Clone copies every field from the source, including the key; an item copied this way
			// still points at the same row as the source until its key is changed.
			Clone(source);
		}
		/// <summary>
		/// Gets or sets the first key value (formelID).
		/// </summary>
		public string FormelID
		{
			get
			{
				// GetString returns the text even when the field is null, so a key never comes
				// back as null from this getter.
				return GetString(FormelIDFieldID);
			}
			set
			{
				this[FormelIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the second key value (position).
		/// </summary>
		public short Position
		{
			get
			{
				// The key is a short, so at most 32767 positive positions fit per formula and
				// client.
				return GetInt16(PositionFieldID);
			}
			set
			{
				this[PositionFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the third key value (mandant).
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
		/// Gets or sets the 'Name' field for a null value.
		/// </summary>
		public string Name
		{
			get
			{
				// The nullable getter lets callers tell a stored null apart from text; NameValue
				// gives the non-null form for display.
				return GetNullableString(NameFieldID);
			}
			set
			{
				this[NameFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the 'Name' field or a default value ([String.Empty]) in the case of null.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string NameValue
		{
			get
			{
				// The Value getter folds null into the default value, so an empty name and a
				// missing name look the same here.
				return GetString(NameFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the 'Typ' field for a null value.
		/// </summary>
		public string Typ
		{
			get
			{
				return GetNullableString(TypFieldID);
			}
			set
			{
				this[TypFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the 'Typ' field or a default value ([String.Empty]) in the case of null.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string TypValue
		{
			get
			{
				return GetString(TypFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the 'Wert' field for a null value.
		/// </summary>
		public System.Nullable<double> Wert
		{
			get
			{
				// Wert is a double, so values from the formula may carry rounding error; compare
				// with a tolerance rather than exact equality.
				return GetNullableDouble(WertFieldID);
			}
			set
			{
				this[WertFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the 'Wert' field or a default value ([System.Double.MinValue]) in the case of null.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public double WertValue
		{
			get
			{
				// A null Wert yields the default value named in the summary above, so a caller
				// reading this must treat that value as "no value" and not as a real number.
				return GetDouble(WertFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the 'Bezeichnung' field for a null value.
		/// </summary>
		public string Bezeichnung
		{
			get
			{
				return GetNullableString(BezeichnungFieldID);
			}
			set
			{
				this[BezeichnungFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the 'Bezeichnung' field or a default value ([String.Empty]) in the case of null.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string BezeichnungValue
		{
			get
			{
				return GetString(BezeichnungFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the 'Einheit' field for a null value.
		/// </summary>
		public string Einheit
		{
			get
			{
				return GetNullableString(EinheitFieldID);
			}
			set
			{
				this[EinheitFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the 'Einheit' field or a default value ([String.Empty]) in the case of null.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string EinheitValue
		{
			get
			{
				return GetString(EinheitFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the 'Nks' field.
		/// </summary>
		public short Nks
		{
			get
			{
				// Nks is read as a non-nullable short; its meaning comes from the name only.
				return GetInt16(NksFieldID);
			}
			set
			{
				this[NksFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the 'IstParameter' field.
		/// </summary>
		public bool IstParameter
		{
			get
			{
				// The flag is stored as a short; any non-zero stored value reads as true, not only
				// the -1 this setter writes.
				return System.Convert.ToBoolean(GetInt16(IstParameterFieldID));
			}
			set
			{
				// True is written as -1 and false as 0, so other readers of the column see this
				// pair of numbers; keep both branches when changing the storage.
				if (value)
				{
					this[IstParameterFieldID] = ((short)(-1));
				}
				else
				{
					this[IstParameterFieldID] = ((short)(0));
				}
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
				// The timestamp is a row version read back from storage; it is hidden from binding
				// so it is not edited by hand.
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
				return typeof(PpsFormelPositionenItem);
			}
		}

		/// <summary>
		/// Creates a new instance of the <see cref="PpsFormelPositionenItem"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter (can be null).</param>
		/// <param name="formelID">The 'FormelID' key value.</param>
		/// <param name="position">The 'Position' key value.</param>
		/// <param name="mandant">The 'Mandant' key value.</param>
		/// <returns>
		/// Return a new instance of the <see cref="PpsFormelPositionenItem"/> class.
		/// </returns>
		public static PpsFormelPositionenItem Create(IEntityAdapter adapter, string formelID, short position, short mandant)
		{
			// Create only builds the item in memory with the given key and adapter; nothing is
			// written until the adapter saves it.
			PpsFormelPositionenItem item = new PpsFormelPositionenItem(formelID, position, mandant);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Fetches an instance of the <see cref="PpsFormelPositionenItem"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="formelID">The 'FormelID' key value.</param>
		/// <param name="position">The 'Position' key value.</param>
		/// <param name="mandant">The 'Mandant' key value.</param>
		/// <returns>Returns an instance of the <see cref="PpsFormelPositionenItem"/> class.</returns>
		public static PpsFormelPositionenItem Fetch(IEntityAdapter adapter, string formelID, short position, short mandant)
		{
			// The short overload fetches without the uncommitted snapshot option.
			return Fetch(adapter, formelID, position, mandant, false);
		}

		/// <summary>
		/// Fetches an instance of the <see cref="PpsFormelPositionenItem"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="formelID">The 'FormelID' key value.</param>
		/// <param name="position">The 'Position' key value.</param>
		/// <param name="mandant">The 'Mandant' key value.</param>
		/// <param name="uncommittedSnapshot">Indicates whether to fetch with an uncommitted snapshot isolation (can be ignored on most database).</param>
		/// <returns>Returns an instance of the <see cref="PpsFormelPositionenItem"/> class.</returns>
		public static PpsFormelPositionenItem Fetch(IEntityAdapter adapter, string formelID, short position, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All three key parts are clause parameters, so the query matches at most one row when
			// the key is unique.
			parameters.AddClauseParameter(FormelIDFieldID, formelID);
			parameters.AddClauseParameter(PositionFieldID, position);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an instance of the <see cref="PpsFormelPositionenItem"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="parameters">A list of query parameters.</param>
		/// <returns>Returns an instance of the <see cref="PpsFormelPositionenItem"/> class.</returns>
		public static PpsFormelPositionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsFormelPositionenItem>(parameters);
		}

		/// <summary>
		/// Deletes the corresponding instance of <see cref="PpsFormelPositionenItem"/>.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="formelID">The 'FormelID' key value.</param>
		/// <param name="position">The 'Position' key value.</param>
		/// <param name="mandant">The 'Mandant' key value.</param>
		/// <returns>Returns true if the corresponding entity was found and deleted; otherwise false.</returns>
		public static bool Delete(IEntityAdapter adapter, string formelID, short position, short mandant)
		{
			PpsFormelPositionenItem item = new PpsFormelPositionenItem(formelID, position, mandant);
			// Delete needs only the key, so a fresh item carrying the key is enough; the result is
			// false when the adapter reports no success, for example when no row matched.
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Updates the constrained data automatically (abstract method implementation).
		/// </summary>
		/// <param name="childEntity">The description item related to the foreign key.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
