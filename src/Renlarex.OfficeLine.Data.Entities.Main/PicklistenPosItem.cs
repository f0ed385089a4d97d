using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a concrete database entity.  Instances of this class exhibit properties like those of the underlying table and provide a means for interacting with the project database.
	/// </summary>
	[Serializable()]
	public class PicklistenPosItem : EntityItem
	{
		#region Field Identifiers

		/// <summary>
		/// These strings are the column names used as field keys by the indexer, the typed getters
		/// and the fetch clauses, so renaming one breaks reads, writes and queries on that column.
		/// </summary>
		public const string PickPosIDFieldID = "PickPosID";
		public const string MandantFieldID = "Mandant";
		public const string KommissionierIDFieldID = "KommissionierID";
		public const string PickIDFieldID = "PickID";
		public const string BelPosIDFieldID = "BelPosID";
		public const string BelPosStIDFieldID = "BelPosStID";
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string AuspraegungIDFieldID = "AuspraegungID";
		public const string PlatzIDFieldID = "PlatzID";
		public const string PickdatumFieldID = "Pickdatum";
		public const string METypFieldID = "METyp";
		public const string MengeneinheitFieldID = "Mengeneinheit";
		public const string MengeBasisZuPickenFieldID = "MengeBasisZuPicken";
		public const string MengeLagerZuPickenFieldID = "MengeLagerZuPicken";
		public const string MengeVKZuPickenFieldID = "MengeVKZuPicken";
		public const string MengeBasisGepicktFieldID = "MengeBasisGepickt";
		public const string MengeLagerGepicktFieldID = "MengeLagerGepickt";
		public const string MengeVKGepicktFieldID = "MengeVKGepickt";
		public const string LagerbuchungIDFieldID = "LagerbuchungID";
		public const string AnzahlPosFieldID = "AnzahlPos";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Instantiation

		/// <summary>
		/// Constructs a new entity instance.
		/// </summary>
		public PicklistenPosItem()
		{
		}

			/// <summary>
		/// Provides a means for constructing a new item with its primary key members specified.
		/// </summary>
		/// <param name="pickPosID">Represents the primary key component named <i>PickPosID</i>.</param>
		/// <param name="mandant">Represents the primary key component named <i>Mandant</i>.</param>
		public PicklistenPosItem(int pickPosID, short mandant)
		{
			// Both parts of the composite key are set here, so an instance built this way carries
			// enough to be fetched or deleted by key.
			PickPosID = pickPosID;
			Mandant = mandant;
		}

		/// <summary>
		/// Constructs a new entity instance from the specified source instance.
		/// </summary>
		/// <param name="source">Specifies the source instance to clone to the new instance.</param>
		/// <remarks><para>
		/// Primary key values of type integer, if any, are reset to zero, causing the new instance to be considered a new, unsaved row.  All other values are copied from the source.  The new instance is initially in the <i>New</i> state.
		/// </para></remarks>
		public PicklistenPosItem(PicklistenPosItem source)
		{
			// Clone copies every field from the source, and the next line then clears only the
			// integer key part.
			Clone(source);
			// PickPosID is reset to zero so that the copy counts as a new, unsaved row. Mandant
			// keeps the source's value, so the copy stays in the same client.
			this.PickPosID = default(int);
		}


		#endregion

		#region Data Properties

		/// <summary>
		/// Gets or sets the database field value, as an integer, for the field corresponding to the property named <b>PickPosID</b>.
		/// </summary>
		/// <value>
		/// <b>PickPosID</b>, as an integer.
		/// </value>
		public int PickPosID
		{
			// This is the integer part of the composite key (PickPosID, Mandant). It is also the
			// value that UpdateConstrainedData copies into child rows.
			get
			{
				return GetInt32(PickPosIDFieldID);
			}
			set
			{
				this[PickPosIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the database field value, as a short, for the field corresponding to the property named <b>Mandant</b>.
		/// </summary>
		/// <value>
		/// <b>Mandant</b>, as an integer.
		/// </value>
		public short Mandant
		{
			// This is the client part of the composite key. Every set fetch in these files filters
			// on it, and it is passed on to child rows.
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
		/// Gets or sets the database field value, as a nullable integer, for the field corresponding to the property named <b>KommissionierID</b>.
		/// </summary>
		/// <value>
		/// <b>KommissionierID</b>, as a nullable integer.
		/// </value>
		public int? KommissionierID
		{
			// This property is nullable, so a missing value reads as null rather than as a number.
			get
			{
				return GetNullableInt32(KommissionierIDFieldID);
			}
			set
			{
				this[KommissionierIDFieldID] = value;
			}
		}


		/// <summary>
		/// Gets the value, as an integer, for the field corresponding to the property named <b>KommissionierID</b>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int KommissionierIDValue
		{
			// This reads the same field as KommissionierID, but without the nullable wrapper. It
			// is hidden from data binding and the property grid, so bound views show only the
			// nullable form.
			get
			{
				return GetInt32(KommissionierIDFieldID);
			}
		}



		/// <summary>
		/// Gets or sets the database field value, as an integer, for the field corresponding to the property named <b>PickID</b>.
		/// </summary>
		/// <value>
		/// <b>PickID</b>, as an integer.
		/// </value>
		public int PickID
		{
			// This field links the line to its picking list and is the filter used by
			// PicklistenPosSet.FetchByPicklisten.
			get
			{
				return GetInt32(PickIDFieldID);
			}
			set
			{
				this[PickIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the database field value, as an integer, for the field corresponding to the property named <b>BelPosID</b>.
		/// </summary>
		/// <value>
		/// <b>BelPosID</b>, as an integer.
		/// </value>
		public int BelPosID
		{
			get
			{
				return GetInt32(BelPosIDFieldID);
			}
			set
			{
				this[BelPosIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the database field value, as a nullable integer, for the field corresponding to the property named <b>BelPosStID</b>.
		/// </summary>
		/// <value>
		/// <b>BelPosStID</b>, as a nullable integer.
		/// </value>
		public int? BelPosStID
		{
			get
			{
				return GetNullableInt32(BelPosStIDFieldID);
			}
			set
			{
				this[BelPosStIDFieldID] = value;
			}
		}


		/// <summary>
		/// Gets the value, as an integer, for the field corresponding to the property named <b>BelPosStID</b>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int BelPosStIDValue
		{
			// This reads the same field as BelPosStID through the non-nullable accessor. Use
			// BelPosStID when an absent value has to be told apart.
			get
			{
				return GetInt32(BelPosStIDFieldID);
			}
		}



		/// <summary>
		/// Gets or sets the database field value, as a string, for the field corresponding to the property named <b>Artikelnummer</b>.
		/// </summary>
		/// <value>
		/// <b>Artikelnummer</b>, as a string.
		/// </value>
		public string Artikelnummer
		{
			// This field is read with GetString, unlike Mengeneinheit, which uses the nullable
			// string accessor.
			get
			{
				return GetString(ArtikelnummerFieldID);
			}
			set
			{
				this[ArtikelnummerFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the database field value, as a nullable integer, for the field corresponding to the property named <b>AuspraegungID</b>.
		/// </summary>
		/// <value>
		/// <b>AuspraegungID</b>, as a nullable integer.
		/// </value>
		public int? AuspraegungID
		{
			get
			{
				return GetNullableInt32(AuspraegungIDFieldID);
			}
			set
			{
				this[AuspraegungIDFieldID] = value;
			}
		}


		/// <summary>
		/// Gets the value, as an integer, for the field corresponding to the property named <b>AuspraegungID</b>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int AuspraegungIDValue
		{
			// This reads the same field as AuspraegungID without the nullable wrapper.
			get
			{
				return GetInt32(AuspraegungIDFieldID);
			}
		}



		/// <summary>
		/// Gets or sets the database field value, as a nullable integer, for the field corresponding to the property named <b>PlatzID</b>.
		/// </summary>
		/// <value>
		/// <b>PlatzID</b>, as a nullable integer.
		/// </value>
		public int? PlatzID
		{
			get
			{
				return GetNullableInt32(PlatzIDFieldID);
			}
			set
			{
				this[PlatzIDFieldID] = value;
			}
		}


		/// <summary>
		/// Gets the value, as an integer, for the field corresponding to the property named <b>PlatzID</b>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int PlatzIDValue
		{
			// This reads the same field as PlatzID without the nullable wrapper.
			get
			{
				return GetInt32(PlatzIDFieldID);
			}
		}



		/// <summary>
		/// Gets or sets the database field value, as a nullable DateTime, for the field corresponding to the property named <b>Pickdatum</b>.
		/// </summary>
		/// <value>
		/// <b>Pickdatum</b>, as a nullable DateTime.
		/// </value>
		public DateTime? Pickdatum
		{
			get
			{
				return GetNullableDateTime(PickdatumFieldID);
			}
			set
			{
				this[PickdatumFieldID] = value;
			}
		}


		/// <summary>
		/// Gets the value, as a DateTime, for the field corresponding to the property named <b>Pickdatum</b>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime PickdatumValue
		{
			// This reads the same field as Pickdatum as a plain DateTime. Use Pickdatum when an
			// unset date must be detected.
			get
			{
				return GetDateTime(PickdatumFieldID);
			}
		}



		/// <summary>
		/// Gets or sets the database field value, as a short, for the field corresponding to the property named <b>METyp</b>.
		/// </summary>
		/// <value>
		/// <b>METyp</b>, as an integer.
		/// </value>
		public short METyp
		{
			get
			{
				return GetInt16(METypFieldID);
			}
			set
			{
				this[METypFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the database field value, as a string, for the field corresponding to the property named <b>Mengeneinheit</b>.
		/// </summary>
		/// <value>
		/// <b>Mengeneinheit</b>, as a string.
		/// </value>
		public string Mengeneinheit
		{
			// The getter uses GetNullableString, while MengeneinheitValue uses GetString on the
			// same field. Callers that must tell a missing unit apart should use this property.
			get
			{
				return GetNullableString(MengeneinheitFieldID);
			}
			set
			{
				this[MengeneinheitFieldID] = value;
			}
		}


		/// <summary>
		/// Gets the value, as a string, for the field corresponding to the property named <b>Mengeneinheit</b>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MengeneinheitValue
		{
			// This reads the same field as Mengeneinheit through GetString, and it has no setter.
			get
			{
				return GetString(MengeneinheitFieldID);
			}
		}



		/// <summary>
		/// Gets or sets the database field value, as a nullable decimal, for the field corresponding to the property named <b>MengeBasisZuPicken</b>.
		/// </summary>
		/// <value>
		/// <b>MengeBasisZuPicken</b>, as a nullable decimal.
		/// </value>
		public decimal? MengeBasisZuPicken
		{
			// The three ZuPicken quantities are held in parallel, one for each unit basis (Basis,
			// Lager, VK). They are separate nullable columns, and nothing in this class keeps them
			// consistent with each other.
			get
			{
				return GetNullableDecimal(MengeBasisZuPickenFieldID);
			}
			set
			{
				this[MengeBasisZuPickenFieldID] = value;
			}
		}


		/// <summary>
		/// Gets the value, as a decimal, for the field corresponding to the property named <b>MengeBasisZuPicken</b>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeBasisZuPickenValue
		{
			get
			{
				// This reads the same field as MengeBasisZuPicken as a plain decimal.
				return GetDecimal(MengeBasisZuPickenFieldID);
			}
		}



		/// <summary>
		/// Gets or sets the database field value, as a nullable decimal, for the field corresponding to the property named <b>MengeLagerZuPicken</b>.
		/// </summary>
		/// <value>
		/// <b>MengeLagerZuPicken</b>, as a nullable decimal.
		/// </value>
		public decimal? MengeLagerZuPicken
		{
			get
			{
				return GetNullableDecimal(MengeLagerZuPickenFieldID);
			}
			set
			{
				this[MengeLagerZuPickenFieldID] = value;
			}
		}


		/// <summary>
		/// Gets the value, as a decimal, for the field corresponding to the property named <b>MengeLagerZuPicken</b>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeLagerZuPickenValue
		{
			get
			{
				// This reads the same field as MengeLagerZuPicken as a plain decimal.
				return GetDecimal(MengeLagerZuPickenFieldID);
			}
		}



		/// <summary>
		/// Gets or sets the database field value, as a nullable decimal, for the field corresponding to the property named <b>MengeVKZuPicken</b>.
		/// </summary>
		/// <value>
		/// <b>MengeVKZuPicken</b>, as a nullable decimal.
		/// </value>
		public decimal? MengeVKZuPicken
		{
			get
			{
				return GetNullableDecimal(MengeVKZuPickenFieldID);
			}
			set
			{
				this[MengeVKZuPickenFieldID] = value;
			}
		}


		/// <summary>
		/// Gets the value, as a decimal, for the field corresponding to the property named <b>MengeVKZuPicken</b>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeVKZuPickenValue
		{
			get
			{
				// This reads the same field as MengeVKZuPicken as a plain decimal.
				return GetDecimal(MengeVKZuPickenFieldID);
			}
		}



		/// <summary>
		/// Gets or sets the database field value, as a nullable decimal, for the field corresponding to the property named <b>MengeBasisGepickt</b>.
		/// </summary>
		/// <value>
		/// <b>MengeBasisGepickt</b>, as a nullable decimal.
		/// </value>
		public decimal? MengeBasisGepickt
		{
			// The Gepickt quantities mirror the ZuPicken quantities for the same three unit bases.
			// This class does not compare them against the quantities still to pick.
			get
			{
				return GetNullableDecimal(MengeBasisGepicktFieldID);
			}
			set
			{
				this[MengeBasisGepicktFieldID] = value;
			}
		}


		/// <summary>
		/// Gets the value, as a decimal, for the field corresponding to the property named <b>MengeBasisGepickt</b>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeBasisGepicktValue
		{
			get
			{
				// This reads the same field as MengeBasisGepickt as a plain decimal.
				return GetDecimal(MengeBasisGepicktFieldID);
			}
		}



		/// <summary>
		/// Gets or sets the database field value, as a nullable decimal, for the field corresponding to the property named <b>MengeLagerGepickt</b>.
		/// </summary>
		/// <value>
		/// <b>MengeLagerGepickt</b>, as a nullable decimal.
		/// </value>
		public decimal? MengeLagerGepickt
		{
			get
			{
				return GetNullableDecimal(MengeLagerGepicktFieldID);
			}
			set
			{
				this[MengeLagerGepicktFieldID] = value;
			}
		}


		/// <summary>
		/// Gets the value, as a decimal, for the field corresponding to the property named <b>MengeLagerGepickt</b>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeLagerGepicktValue
		{
			get
			{
				// This reads the same field as MengeLagerGepickt as a plain decimal.
				return GetDecimal(MengeLagerGepicktFieldID);
			}
		}



		/// <summary>
		/// Gets or sets the database field value, as a nullable decimal, for the field corresponding to the property named <b>MengeVKGepickt</b>.
		/// </summary>
		/// <value>
		/// <b>MengeVKGepickt</b>, as a nullable decimal.
		/// </value>
		public decimal? MengeVKGepickt
		{
			get
			{
				return GetNullableDecimal(MengeVKGepicktFieldID);
			}
			set
			{
				this[MengeVKGepicktFieldID] = value;
			}
		}


		/// <summary>
		/// Gets the value, as a decimal, for the field corresponding to the property named <b>MengeVKGepickt</b>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeVKGepicktValue
		{
			get
			{
				// This reads the same field as MengeVKGepickt as a plain decimal.
				return GetDecimal(MengeVKGepicktFieldID);
			}
		}



		/// <summary>
		/// Gets or sets the database field value, as a nullable integer, for the field corresponding to the property named <b>LagerbuchungID</b>.
		/// </summary>
		/// <value>
		/// <b>LagerbuchungID</b>, as a nullable integer.
		/// </value>
		public int? LagerbuchungID
		{
			get
			{
				return GetNullableInt32(LagerbuchungIDFieldID);
			}
			set
			{
				this[LagerbuchungIDFieldID] = value;
			}
		}


		/// <summary>
		/// Gets the value, as an integer, for the field corresponding to the property named <b>LagerbuchungID</b>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int LagerbuchungIDValue
		{
			get
			{
				// This reads the same field as LagerbuchungID without the nullable wrapper.
				return GetInt32(LagerbuchungIDFieldID);
			}
		}



		/// <summary>
		/// Gets or sets the database field value, as a nullable integer, for the field corresponding to the property named <b>AnzahlPos</b>.
		/// </summary>
		/// <value>
		/// <b>AnzahlPos</b>, as a nullable integer.
		/// </value>
		public int? AnzahlPos
		{
			get
			{
				return GetNullableInt32(AnzahlPosFieldID);
			}
			set
			{
				this[AnzahlPosFieldID] = value;
			}
		}


		/// <summary>
		/// Gets the value, as an integer, for the field corresponding to the property named <b>AnzahlPos</b>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int AnzahlPosValue
		{
			get
			{
				// This reads the same field as AnzahlPos without the nullable wrapper.
				return GetInt32(AnzahlPosFieldID);
			}
		}



		/// <summary>
		/// Gets or sets the underlying value, as an array of bytes, for the field corresponding to the property named <b>Timestamp</b>.
		/// </summary>
		/// <value>
		/// <b>Timestamp</b>, as an array of bytes.
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// The row version is kept as a raw byte array and is hidden from binding, so it is not
			// shown or edited through bound views.
			get
			{
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}


		#endregion

		#region Type Support
		/// <summary>
		/// Returns the type of instance represented by the entity item.
		/// </summary>
		/// <value>
		/// Returns the type declaring the full behavior of the entity item.
		/// </value>
		public override Type EntityType
		{
			get 
			{
				// This must name this class, because the adapter's generic fetch and the
				// containers work by entity type.
				return typeof(PicklistenPosItem);
			}
		}

		#endregion

		#region Related Entity Operations


		/// <summary>
		/// Gets <see cref="PicklistenPosChargenItem"/> objects that are related to this instance via key matching.
		/// </summary>
		[TypeContainedAttribute(typeof(PicklistenPosChargenItem))]
		public PicklistenPosChargenSet RelatedPicklistenPosChargen
		{
			get
			{
				// The child set is cached in the container under this name. The name passed to
				// GetChild has to match the one passed to AddChild, or every read reloads the set
				// and adds it again.
				PicklistenPosChargenSet element = (PicklistenPosChargenSet)Container.GetChild("RelatedPicklistenPosChargen");
				if (element == null)
				{
					// On first access the set is loaded from the database, or is empty for a new
					// row. Later reads return the cached set even if the rows have since changed.
					element = GetRelatedPicklistenPosChargen();
					// Parent is set before the set is registered, so that items added to it can be
					// tied back to this line through UpdateConstrainedData.
					element.Parent = this;
					Container.AddChild("RelatedPicklistenPosChargen", element);
				}
				return element;
			}
		}


		/// <summary>
		/// Gets <see cref="PicklistenPosFLifoItem"/> objects that are related to this instance via key matching.
		/// </summary>
		[TypeContainedAttribute(typeof(PicklistenPosFLifoItem))]
		public PicklistenPosFLifoSet RelatedPicklistenPosFLifo
		{
			get
			{
				// This uses the same caching pattern as RelatedPicklistenPosChargen, keyed by its
				// own name.
				PicklistenPosFLifoSet element = (PicklistenPosFLifoSet)Container.GetChild("RelatedPicklistenPosFLifo");
				if (element == null)
				{
					element = GetRelatedPicklistenPosFLifo();
					element.Parent = this;
					Container.AddChild("RelatedPicklistenPosFLifo", element);
				}
				return element;
			}
		}


		/// <summary>
		/// Gets <see cref="PicklistenPosSerienNrItem"/> objects that are related to this instance via key matching.
		/// </summary>
		[TypeContainedAttribute(typeof(PicklistenPosSerienNrItem))]
		public PicklistenPosSerienNrSet RelatedPicklistenPosSerienNr
		{
			get
			{
				// This uses the same caching pattern. The cache name must stay equal to the name
				// used in AddChild below.
				PicklistenPosSerienNrSet element = (PicklistenPosSerienNrSet)Container.GetChild("RelatedPicklistenPosSerienNr");
				if (element == null)
				{
					element = GetRelatedPicklistenPosSerienNr();
					element.Parent = this;
					Container.AddChild("RelatedPicklistenPosSerienNr", element);
				}
				return element;
			}
		}




		#endregion
	
			#region Static Creators and Fetchers

		/// <summary>
		/// Creates a new instance of the entity class with the default data provider.
		/// </summary>
		/// <param name="adapter">Specifies the entity adapter to use when connecting the returned instance.</param>
		/// <param name="pickPosID">Represents the primary key component named <i>PickPosID</i>.</param>
		/// <param name="mandant">Represents the primary key component named <i>Mandant</i>.</param>
		/// <returns><para>Returns an instance of <see cref="PicklistenPosItem"/> that is new, uninitialized and unidentified.</para></returns>
		public static PicklistenPosItem Create(IEntityAdapter adapter, int pickPosID, short mandant)
		{
			// Only the key fields and the adapter are set. Every other field stays unset until the
			// caller assigns it.
			return new PicklistenPosItem (pickPosID, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches a <see cref="PicklistenPosItem"/> instance using an optional DataProvider, if supplied, when connecting to the database.
		/// </summary>
		/// <param name="adapter">Specifies the entity adapter to use when connecting the returned instance.</param>
		/// <param name="pickPosID">Represents the primary key component named <i>PickPosID</i>.</param>
		/// <param name="mandant">Represents the primary key component named <i>Mandant</i>.</param>
		/// <returns><para>Returns an instance of <see cref="PicklistenPosItem"/> that is synchronized with the identified row, if any, in the database.  Returns <b>Nothing</b> if the identified row cannot be found in the database.</para></returns>
		public static PicklistenPosItem Fetch(IEntityAdapter adapter, int pickPosID, short mandant)
		{
			// This defaults to no dirty reads. Pass true to the overload below to include
			// uncommitted changes.
			return Fetch(adapter, pickPosID, mandant , false);
		}

		/// <summary>
		/// Fetches a <see cref="PicklistenPosItem"/> instance using an optional DataProvider, if supplied, when connecting to the database.
		/// </summary>
		/// <param name="adapter">Specifies the entity adapter to use when connecting the returned instance.</param>
		/// <param name="pickPosID">Represents the primary key component named <i>PickPosID</i>.</param>
		/// <param name="mandant">Represents the primary key component named <i>Mandant</i>.</param>
		/// <param name="uncommittedSnapshot">Specifies that uncommitted changes from other transactions are to be included in the query results.  Sometimes referred to as &#x201C;dirty reads&#x201D;.</param>
		/// <returns><para>Returns an instance of <see cref="PicklistenPosItem"/> that is synchronized with the identified row, if any, in the database.  Returns <b>Nothing</b> if the identified row cannot be found in the database.</para></returns>
		public static PicklistenPosItem Fetch(IEntityAdapter adapter, int pickPosID, short mandant,  bool uncommittedSnapshot )
		{
			// Both key parts are added as clauses, so the query matches at most one row of the
			// composite key.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(PickPosIDFieldID, pickPosID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a <see cref="PicklistenPosItem"/> instance using an optional DataProvider, if supplied, when connecting to the database.
		/// </summary>
		/// <param name="adapter">Specifies the entity adapter to use when connecting the returned instance.</param>
		/// <param name="parameters">Specifies the query parameters to use when fetching the <see cref="PicklistenPosItem"/> instance.</param>
		/// <returns><para>Returns an instance of <see cref="PicklistenPosItem"/> that is synchronized with the identified row, if any, in the database.  Returns <b>Nothing</b> if the identified row cannot be found in the database.</para></returns>
		public static PicklistenPosItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// As documented above, this returns null when no row matches, so callers must check
			// the result.
			return adapter.Fetch<PicklistenPosItem>(parameters);
		}
		/// <summary>
		/// Attempts to delete a <see cref="PicklistenPosItem"/> instance using an optional DataProvider, if supplied, when connecting to the database.
		/// </summary>
		/// <param name="adapter">Specifies the entity adapter to use when connecting the targeted instance.</param>
		/// <param name="pickPosID">Represents the primary key component named <i>PickPosID</i>.</param>
		/// <param name="mandant">Represents the primary key component named <i>Mandant</i>.</param>
		/// <returns><para>Returns <b>True</b> if the delete succeeds.  Returns <b>False</b> on any error or failure.</para></returns>
		public static bool Delete(IEntityAdapter adapter, int pickPosID, short mandant)
		{
			// A key-only instance is enough for the delete, so the row is not fetched first.
			PicklistenPosItem instance = new PicklistenPosItem(pickPosID, mandant);
			// Failures come back as false instead of an exception, so the caller cannot tell a
			// missing row from any other error.
			return adapter.TryDelete(instance).IsSucceeded;
		}


		#endregion

		#region Related Entity Fetching
		/// <summary>
		/// Gets <see cref="PicklistenPosChargenItem"/> objects that are related to this instance via key matching.
		/// </summary>
		public PicklistenPosChargenSet GetRelatedPicklistenPosChargen()
		{
			// A new row has no stored key yet, so an empty set is returned without a database
			// call.
			if (State == EntityDataState.New)
				return new PicklistenPosChargenSet();
			else
            			return PicklistenPosChargenSet.Fetch(Adapter,PickPosID, Mandant, false);
		}



		/// <summary>
		/// Gets <see cref="PicklistenPosFLifoItem"/> objects that are related to this instance via key matching.
		/// </summary>
		public PicklistenPosFLifoSet GetRelatedPicklistenPosFLifo()
		{
			// A new row yields an empty set, and otherwise the rows matching this line's key are
			// fetched with committed reads only.
			if (State == EntityDataState.New)
				return new PicklistenPosFLifoSet();
			else
            			return PicklistenPosFLifoSet.Fetch(Adapter,PickPosID, Mandant, false);
		}



		/// <summary>
		/// Gets <see cref="PicklistenPosSerienNrItem"/> objects that are related to this instance via key matching.
		/// </summary>
		public PicklistenPosSerienNrSet GetRelatedPicklistenPosSerienNr()
		{
			// A new row yields an empty set, and otherwise the rows are fetched by PickPosID and
			// Mandant with committed reads only.
			if (State == EntityDataState.New)
				return new PicklistenPosSerienNrSet();
			else
            			return PicklistenPosSerienNrSet.Fetch(Adapter,PickPosID, Mandant, false);
		}



		/// <summary>
		/// Constrains data of specified child entity based on data of this parent.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		// Each child type receives both key parts of this line, so children added to a related set
		// are stored under the line's PickPosID and Mandant.
		if(childEntity is PicklistenPosChargenItem)
			{
				((PicklistenPosChargenItem)childEntity).PickPosId = PickPosID;
				((PicklistenPosChargenItem)childEntity).Mandant = Mandant;
			}
		// Here the child's property is spelled PickPosID, whereas the Chargen and SerienNr
		// children use PickPosId. Each assignment has to use the spelling of its own child type.
		if(childEntity is PicklistenPosFLifoItem)
			{
				((PicklistenPosFLifoItem)childEntity).PickPosID = PickPosID;
				((PicklistenPosFLifoItem)childEntity).Mandant = Mandant;
			}
		// This sets the SerienNr child's PickPosId and Mandant, which are two of its three key
		// parts. The serial number itself stays as the caller set it.
		if(childEntity is PicklistenPosSerienNrItem)
			{
				((PicklistenPosSerienNrItem)childEntity).PickPosId = PickPosID;
				((PicklistenPosSerienNrItem)childEntity).Mandant = Mandant;
			}
		}

		#endregion
	}

}
