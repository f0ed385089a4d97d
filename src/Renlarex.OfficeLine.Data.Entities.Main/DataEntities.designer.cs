using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{

	#region PpsArbeitsplaetzeSet

	/// <summary>Represents a set for the table "PPS_Arbeitsplaetze".</summary>
	[System.Serializable]
	public class PpsArbeitsplaetzeSet : EntitySet<PpsArbeitsplaetzeItem>
	{
			public PpsArbeitsplaetzeSet() : base()
			{
			}
			///<inheritdoc />
			public override Type EntityType
			{
				get
				{
					return typeof(PpsArbeitsplaetzeItem);
				}
			}
			/// <summary>
			/// Fetches a (filtered) list of entities by mandant.
			/// </summary>
			public static PpsArbeitsplaetzeSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
			{
				return Fetch(adapter, mandant, false);
			}

			/// <summary>
			/// Fetches a (filtered) list of entities by mandant.
			/// </summary>
			public static PpsArbeitsplaetzeSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
			{
				var parameters = new Renlarex.OfficeLine.Data.QueryParameterList { UncommittedSnapshot = uncommittedSnapshot }
				 .AddClauseParameter(PpsArbeitsplaetzeItem.MandantFieldID, mandant)
				;

				return Fetch(adapter, parameters);
			}

			/// <summary>
			/// Fetches a (filtered) list of Items with the given parameters.
			/// </summary>
			public static PpsArbeitsplaetzeSet Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
			{
				return adapter.Fetch<PpsArbeitsplaetzeSet>(parameters);
			}

			/// <summary>Returns the item with the given key.</summary>
			public PpsArbeitsplaetzeItem FindItem(System.String arbeitsplatznummer, System.Int16 mandant)
			{
				var predicateProperties = new Core.ComponentModel.PredicatePropertyCollection();
				predicateProperties.AddEquals(PpsArbeitsplaetzeItem.ArbeitsplatznummerFieldID, arbeitsplatznummer);
				predicateProperties.AddEquals(PpsArbeitsplaetzeItem.MandantFieldID, mandant);

				return this.FindFirst(predicateProperties);
			}
	} // class

	#endregion

	#region PpsArtikelSplitItem

	/// <summary>Represents an entity from the table "PPS_ArtikelSplit".</summary>
	[System.Serializable]
	public class PpsArtikelSplitItem : EntityItem
	{
			#region Field descriptors
			public const System.String MandantFieldID = "Mandant";
			public const System.String ArtikelnummerQuelleFieldID = "ArtikelnummerQuelle";
			public const System.String AuspraegungIDQuelleFieldID = "AuspraegungIDQuelle";
			public const System.String SplitIndexFieldID = "SplitIndex";
			public const System.String ArtikelnummerSplitFieldID = "ArtikelnummerSplit";
			public const System.String AuspraegungIDSplitFieldID = "AuspraegungIDSplit";
			public const System.String TimestampFieldID = "Timestamp";
			#endregion

			#region Constructors
			public PpsArtikelSplitItem() : base()
			{
			}

			public PpsArtikelSplitItem(System.Int16 mandant, System.String artikelnummerQuelle, System.Int32 auspraegungIDQuelle, System.Int16 splitIndex)
			{
				this.Mandant = mandant;
				this.ArtikelnummerQuelle = artikelnummerQuelle;
				this.AuspraegungIDQuelle = auspraegungIDQuelle;
				this.SplitIndex = splitIndex;
			}

			/// <summary>
			/// Creates a new item by it's source.
			/// </summary>
			public PpsArtikelSplitItem(PpsArtikelSplitItem source)
			{
				this.Clone(source);
			}
			#endregion

			#region Data Properties
			public System.Int16 Mandant
			{
				get
				{
					return this.GetInt16(PpsArtikelSplitItem.MandantFieldID);
				}
				set
				{
					this[PpsArtikelSplitItem.MandantFieldID] = value;
				}
			}

			public System.String ArtikelnummerQuelle
			{
				get
				{
					return this.GetString(PpsArtikelSplitItem.ArtikelnummerQuelleFieldID);
				}
				set
				{
					this[PpsArtikelSplitItem.ArtikelnummerQuelleFieldID] = value;
				}
			}

			public System.Int32 AuspraegungIDQuelle
			{
				get
				{
					return this.GetInt32(PpsArtikelSplitItem.AuspraegungIDQuelleFieldID);
				}
				set
				{
					this[PpsArtikelSplitItem.AuspraegungIDQuelleFieldID] = value;
				}
			}

			public System.Int16 SplitIndex
			{
				get
				{
					return this.GetInt16(PpsArtikelSplitItem.SplitIndexFieldID);
				}
				set
				{
					this[PpsArtikelSplitItem.SplitIndexFieldID] = value;
				}
			}

			public System.String ArtikelnummerSplit
			{
				get
				{
					return this.GetNullableString(PpsArtikelSplitItem.ArtikelnummerSplitFieldID);
				}
				set
				{
					this[PpsArtikelSplitItem.ArtikelnummerSplitFieldID] = value;
				}
			}

			/// <summary>
			/// Returns the column 'ArtikelnummerSplit' with all DbNulls replaced by empty strings.
			/// </summary>
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.String ArtikelnummerSplitValue
			{
				get
				{
					return this.GetString(PpsArtikelSplitItem.ArtikelnummerSplitFieldID);
				}
			}

			public System.Int32? AuspraegungIDSplit
			{
				get
				{
					return this.GetNullableInt32(PpsArtikelSplitItem.AuspraegungIDSplitFieldID);
				}
				set
				{
					this[PpsArtikelSplitItem.AuspraegungIDSplitFieldID] = value;
				}
			}

			/// <summary>
			/// Returns the column 'AuspraegungIDSplit' as a non-nullable value.
			/// </summary>
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.Int32 AuspraegungIDSplitValue
			{
				get
				{
					return this.GetInt32(PpsArtikelSplitItem.AuspraegungIDSplitFieldID);
				}
			}

			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.Byte[] Timestamp
			{
				get
				{
					return this.GetBytes(PpsArtikelSplitItem.TimestampFieldID);
				}
				set
				{
					this[PpsArtikelSplitItem.TimestampFieldID] = value;
				}
			}
			#endregion

			///<inheritdoc />
			public override Type EntityType
			{
				get
				{
					return typeof(PpsArtikelSplitItem);
				}
			}


			/// <summary>
			/// Factory method to create a new item.
			/// </summary>
			public static PpsArtikelSplitItem Create(IEntityAdapter adapter, System.Int16 mandant, System.String artikelnummerQuelle, System.Int32 auspraegungIDQuelle, System.Int16 splitIndex)
			{
				return new PpsArtikelSplitItem(mandant, artikelnummerQuelle, auspraegungIDQuelle, splitIndex) { Adapter = adapter };
			}

			public static PpsArtikelSplitItem Fetch(IEntityAdapter adapter, System.Int16 mandant, System.String artikelnummerQuelle, System.Int32 auspraegungIDQuelle, System.Int16 splitIndex)
			{
				return Fetch(adapter, mandant, artikelnummerQuelle, auspraegungIDQuelle, splitIndex, false);
			}

			public static PpsArtikelSplitItem Fetch(IEntityAdapter adapter, System.Int16 mandant, System.String artikelnummerQuelle, System.Int32 auspraegungIDQuelle, System.Int16 splitIndex, bool uncommittedSnapshot)
			{
				var parameters = new Renlarex.OfficeLine.Data.QueryParameterList { UncommittedSnapshot = uncommittedSnapshot }
				 .AddClauseParameter(PpsArtikelSplitItem.MandantFieldID, mandant)
				 .AddClauseParameter(PpsArtikelSplitItem.ArtikelnummerQuelleFieldID, artikelnummerQuelle)
				 .AddClauseParameter(PpsArtikelSplitItem.AuspraegungIDQuelleFieldID, auspraegungIDQuelle)
				 .AddClauseParameter(PpsArtikelSplitItem.SplitIndexFieldID, splitIndex)
				;

				return Fetch(adapter, parameters);
			}

			/// <summary>
			/// Fetches an Item by the given qualifying SQL parameters.
			/// </summary>
			public static PpsArtikelSplitItem Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
			{
				return adapter.Fetch<PpsArtikelSplitItem>(parameters);
			}


			/// <summary>
			/// Deletes an existing entity.
			/// </summary>
			public static Boolean Delete(IEntityAdapter adapter, System.Int16 mandant, System.String artikelnummerQuelle, System.Int32 auspraegungIDQuelle, System.Int16 splitIndex)
			{
				var entity = new PpsArtikelSplitItem(mandant, artikelnummerQuelle, auspraegungIDQuelle, splitIndex);
				return adapter.TryDelete(entity).IsSucceeded;
			}

			/// <inheritdoc />
			protected override void UpdateConstrainedData(IEntityItem childEntity)
			{
			}
	} // class

	#endregion

	#region PpsArtikelSplitSet

	/// <summary>Represents a set for the table "PPS_ArtikelSplit".</summary>
	[System.Serializable]
	public class PpsArtikelSplitSet : EntitySet<PpsArtikelSplitItem>
	{
			public PpsArtikelSplitSet() : base()
			{
			}
			///<inheritdoc />
			public override Type EntityType
			{
				get
				{
					return typeof(PpsArtikelSplitItem);
				}
			}
			/// <summary>
			/// Fetches a (filtered) list of entities by mandant.
			/// </summary>
			public static PpsArtikelSplitSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
			{
				return Fetch(adapter, mandant, false);
			}

			/// <summary>
			/// Fetches a (filtered) list of entities by mandant.
			/// </summary>
			public static PpsArtikelSplitSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
			{
				var parameters = new Renlarex.OfficeLine.Data.QueryParameterList { UncommittedSnapshot = uncommittedSnapshot }
				 .AddClauseParameter(PpsArtikelSplitItem.MandantFieldID, mandant)
				;

				return Fetch(adapter, parameters);
			}

			/// <summary>
			/// Fetches a (filtered) list of Items with the given parameters.
			/// </summary>
			public static PpsArtikelSplitSet Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
			{
				return adapter.Fetch<PpsArtikelSplitSet>(parameters);
			}

			/// <summary>Returns the item with the given key.</summary>
			public PpsArtikelSplitItem FindItem(System.Int16 mandant, System.String artikelnummerQuelle, System.Int32 auspraegungIDQuelle, System.Int16 splitIndex)
			{
				var predicateProperties = new Core.ComponentModel.PredicatePropertyCollection();
				predicateProperties.AddEquals(PpsArtikelSplitItem.MandantFieldID, mandant);
				predicateProperties.AddEquals(PpsArtikelSplitItem.ArtikelnummerQuelleFieldID, artikelnummerQuelle);
				predicateProperties.AddEquals(PpsArtikelSplitItem.AuspraegungIDQuelleFieldID, auspraegungIDQuelle);
				predicateProperties.AddEquals(PpsArtikelSplitItem.SplitIndexFieldID, splitIndex);

				return this.FindFirst(predicateProperties);
			}
			/// <summary>
			/// Fetches a (filtered) list of entities by artikelnummerQuelle.
			/// </summary>
			public static PpsArtikelSplitSet Fetch(IEntityAdapter adapter, System.String artikelnummerQuelle, System.Int16 mandant, System.Int32 auspraegungIDQuelle, System.Boolean uncommittedSnapshot)
			{
				var parameters = new Renlarex.OfficeLine.Data.QueryParameterList { UncommittedSnapshot = uncommittedSnapshot }
				 .AddClauseParameter(PpsArtikelSplitItem.ArtikelnummerQuelleFieldID, artikelnummerQuelle)
				 .AddClauseParameter(PpsArtikelSplitItem.MandantFieldID, mandant)
				 .AddClauseParameter(PpsArtikelSplitItem.AuspraegungIDQuelleFieldID, auspraegungIDQuelle)
				;

				return Fetch(adapter, parameters);
			}
	} // class

	#endregion

	#region PpsBdeApItem

	/// <summary>Represents an entity from the table "PPS_BdeAp".</summary>
	[System.Serializable]
	public class PpsBdeApItem : EntityItem
	{
			#region Field descriptors
			public const System.String BuchungsIdFieldID = "BuchungsId";
			public const System.String MandantFieldID = "Mandant";
			public const System.String MitarbeiternummerFieldID = "Mitarbeiternummer";
			public const System.String BelIDFieldID = "BelID";
			public const System.String BelPosIDFieldID = "BelPosID";
			public const System.String BelAgPosIdFieldID = "BelAgPosId";
			public const System.String ArbeitsplatznummerFieldID = "Arbeitsplatznummer";
			public const System.String PeriodeFieldID = "Periode";
			public const System.String DatumZeitStartFieldID = "DatumZeitStart";
			public const System.String DatumZeitEndeFieldID = "DatumZeitEnde";
			public const System.String MengeFieldID = "Menge";
			public const System.String GutMengeFieldID = "GutMenge";
			public const System.String DimensionstextFieldID = "Dimensionstext";
			public const System.String IstEndeFieldID = "IstEnde";
			public const System.String IstRuestenFieldID = "IstRuesten";
			public const System.String StillstandnummerFieldID = "Stillstandnummer";
			public const System.String PauseFieldID = "Pause";
			public const System.String MitAPFieldID = "MitAP";
			public const System.String IstGebuchtFieldID = "IstGebucht";
			public const System.String FehlerFieldID = "Fehler";
			public const System.String FehlertextFieldID = "Fehlertext";
			public const System.String RueckmeldungIdFieldID = "RueckmeldungId";
			public const System.String IstAnteiligeKostenFieldID = "IstAnteiligeKosten";
			public const System.String LieferantFieldID = "Lieferant";
			public const System.String FfArtikelFieldID = "FfArtikel";
			public const System.String FfAuspraegungIdFieldID = "FfAuspraegungId";
			public const System.String TimestampFieldID = "Timestamp";
			#endregion

			#region Constructors
			public PpsBdeApItem() : base()
			{
			}

			public PpsBdeApItem(System.Int32 buchungsId, System.Int16 mandant)
			{
				this.BuchungsId = buchungsId;
				this.Mandant = mandant;
			}

			/// <summary>
			/// Creates a new item by it's source.
			/// </summary>
			public PpsBdeApItem(PpsBdeApItem source)
			{
				this.Clone(source);
			}
			#endregion

			#region Data Properties
			public System.Int32 BuchungsId
			{
				get
				{
					return this.GetInt32(PpsBdeApItem.BuchungsIdFieldID);
				}
				set
				{
					this[PpsBdeApItem.BuchungsIdFieldID] = value;
				}
			}

			public System.Int16 Mandant
			{
				get
				{
					return this.GetInt16(PpsBdeApItem.MandantFieldID);
				}
				set
				{
					this[PpsBdeApItem.MandantFieldID] = value;
				}
			}

			public System.String Mitarbeiternummer
			{
				get
				{
					return this.GetNullableString(PpsBdeApItem.MitarbeiternummerFieldID);
				}
				set
				{
					this[PpsBdeApItem.MitarbeiternummerFieldID] = value;
				}
			}

			/// <summary>
			/// Returns the column 'Mitarbeiternummer' with all DbNulls replaced by empty strings.
			/// </summary>
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.String MitarbeiternummerValue
			{
				get
				{
					return this.GetString(PpsBdeApItem.MitarbeiternummerFieldID);
				}
			}

			public System.Int32? BelID
			{
				get
				{
					return this.GetNullableInt32(PpsBdeApItem.BelIDFieldID);
				}
				set
				{
					this[PpsBdeApItem.BelIDFieldID] = value;
				}
			}

			/// <summary>
			/// Returns the column 'BelID' as a non-nullable value.
			/// </summary>
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.Int32 BelIDValue
			{
				get
				{
					return this.GetInt32(PpsBdeApItem.BelIDFieldID);
				}
			}

			public System.Int32? BelPosID
			{
				get
				{
					return this.GetNullableInt32(PpsBdeApItem.BelPosIDFieldID);
				}
				set
				{
					this[PpsBdeApItem.BelPosIDFieldID] = value;
				}
			}

			/// <summary>
			/// Returns the column 'BelPosID' as a non-nullable value.
			/// </summary>
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.Int32 BelPosIDValue
			{
				get
				{
					return this.GetInt32(PpsBdeApItem.BelPosIDFieldID);
				}
			}

			public System.Int32? BelAgPosId
			{
				get
				{
					return this.GetNullableInt32(PpsBdeApItem.BelAgPosIdFieldID);
				}
				set
				{
					this[PpsBdeApItem.BelAgPosIdFieldID] = value;
				}
			}

			/// <summary>
			/// Returns the column 'BelAgPosId' as a non-nullable value.
			/// </summary>
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.Int32 BelAgPosIdValue
			{
				get
				{
					return this.GetInt32(PpsBdeApItem.BelAgPosIdFieldID);
				}
			}

			public System.String Arbeitsplatznummer
			{
				get
				{
					return this.GetNullableString(PpsBdeApItem.ArbeitsplatznummerFieldID);
				}
				set
				{
					this[PpsBdeApItem.ArbeitsplatznummerFieldID] = value;
				}
			}

			/// <summary>
			/// Returns the column 'Arbeitsplatznummer' with all DbNulls replaced by empty strings.
			/// </summary>
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.String ArbeitsplatznummerValue
			{
				get
				{
					return this.GetString(PpsBdeApItem.ArbeitsplatznummerFieldID);
				}
			}

			public System.Int32? Periode
			{
				get
				{
					return this.GetNullableInt32(PpsBdeApItem.PeriodeFieldID);
				}
				set
				{
					this[PpsBdeApItem.PeriodeFieldID] = value;
				}
			}

			/// <summary>
			/// Returns the column 'Periode' as a non-nullable value.
			/// </summary>
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.Int32 PeriodeValue
			{
				get
				{
					return this.GetInt32(PpsBdeApItem.PeriodeFieldID);
				}
			}

			public System.DateTime? DatumZeitStart
			{
				get
				{
					return this.GetNullableDateTime(PpsBdeApItem.DatumZeitStartFieldID);
				}
				set
				{
					this[PpsBdeApItem.DatumZeitStartFieldID] = value;
				}
			}

			/// <summary>
			/// Returns the column 'DatumZeitStart' as a non-nullable value.
			/// </summary>
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.DateTime DatumZeitStartValue
			{
				get
				{
					return this.GetDateTime(PpsBdeApItem.DatumZeitStartFieldID);
				}
			}

			public System.DateTime? DatumZeitEnde
			{
				get
				{
					return this.GetNullableDateTime(PpsBdeApItem.DatumZeitEndeFieldID);
				}
				set
				{
					this[PpsBdeApItem.DatumZeitEndeFieldID] = value;
				}
			}

			/// <summary>
			/// Returns the column 'DatumZeitEnde' as a non-nullable value.
			/// </summary>
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.DateTime DatumZeitEndeValue
			{
				get
				{
					return this.GetDateTime(PpsBdeApItem.DatumZeitEndeFieldID);
				}
			}

			public System.Decimal? Menge
			{
				get
				{
					return this.GetNullableDecimal(PpsBdeApItem.MengeFieldID);
				}
				set
				{
					this[PpsBdeApItem.MengeFieldID] = value;
				}
			}

			/// <summary>
			/// Returns the column 'Menge' as a non-nullable value.
			/// </summary>
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.Decimal MengeValue
			{
				get
				{
					return this.GetDecimal(PpsBdeApItem.MengeFieldID);
				}
			}

			public System.Decimal? GutMenge
			{
				get
				{
					return this.GetNullableDecimal(PpsBdeApItem.GutMengeFieldID);
				}
				set
				{
					this[PpsBdeApItem.GutMengeFieldID] = value;
				}
			}

			/// <summary>
			/// Returns the column 'GutMenge' as a non-nullable value.
			/// </summary>
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.Decimal GutMengeValue
			{
				get
				{
					return this.GetDecimal(PpsBdeApItem.GutMengeFieldID);
				}
			}

			public System.String Dimensionstext
			{
				get
				{
					return this.GetNullableString(PpsBdeApItem.DimensionstextFieldID);
				}
				set
				{
					this[PpsBdeApItem.DimensionstextFieldID] = value;
				}
			}

			/// <summary>
			/// Returns the column 'Dimensionstext' with all DbNulls replaced by empty strings.
			/// </summary>
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.String DimensionstextValue
			{
				get
				{
					return this.GetString(PpsBdeApItem.DimensionstextFieldID);
				}
			}

			public System.Boolean IstEnde
			{
				get
				{
					return ((System.Boolean)(System.Convert.ToBoolean(this.GetInt16(PpsBdeApItem.IstEndeFieldID))));
				}
				set
				{
					if (value)
					{
						this[PpsBdeApItem.IstEndeFieldID] = ((System.Int16)(-1));
					}
					else
					{
						this[PpsBdeApItem.IstEndeFieldID] = ((System.Int16)(0));
					}
				}
			}

			public System.Boolean IstRuesten
			{
				get
				{
					return ((System.Boolean)(System.Convert.ToBoolean(this.GetInt16(PpsBdeApItem.IstRuestenFieldID))));
				}
				set
				{
					if (value)
					{
						this[PpsBdeApItem.IstRuestenFieldID] = ((System.Int16)(-1));
					}
					else
					{
						this[PpsBdeApItem.IstRuestenFieldID] = ((System.Int16)(0));
					}
				}
			}

			public System.String Stillstandnummer
			{
				get
				{
					return this.GetNullableString(PpsBdeApItem.StillstandnummerFieldID);
				}
				set
				{
					this[PpsBdeApItem.StillstandnummerFieldID] = value;
				}
			}

			/// <summary>
			/// Returns the column 'Stillstandnummer' with all DbNulls replaced by empty strings.
			/// </summary>
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.String StillstandnummerValue
			{
				get
				{
					return this.GetString(PpsBdeApItem.StillstandnummerFieldID);
				}
			}

			public System.Decimal? Pause
			{
				get
				{
					return this.GetNullableDecimal(PpsBdeApItem.PauseFieldID);
				}
				set
				{
					this[PpsBdeApItem.PauseFieldID] = value;
				}
			}

			/// <summary>
			/// Returns the column 'Pause' as a non-nullable value.
			/// </summary>
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.Decimal PauseValue
			{
				get
				{
					return this.GetDecimal(PpsBdeApItem.PauseFieldID);
				}
			}

			public System.Boolean MitAP
			{
				get
				{
					return ((System.Boolean)(System.Convert.ToBoolean(this.GetInt16(PpsBdeApItem.MitAPFieldID))));
				}
				set
				{
					if (value)
					{
						this[PpsBdeApItem.MitAPFieldID] = ((System.Int16)(-1));
					}
					else
					{
						this[PpsBdeApItem.MitAPFieldID] = ((System.Int16)(0));
					}
				}
			}

			public System.Boolean IstGebucht
			{
				get
				{
					return ((System.Boolean)(System.Convert.ToBoolean(this.GetInt16(PpsBdeApItem.IstGebuchtFieldID))));
				}
				set
				{
					if (value)
					{
						this[PpsBdeApItem.IstGebuchtFieldID] = ((System.Int16)(-1));
					}
					else
					{
						this[PpsBdeApItem.IstGebuchtFieldID] = ((System.Int16)(0));
					}
				}
			}

			public System.Boolean Fehler
			{
				get
				{
					return ((System.Boolean)(System.Convert.ToBoolean(this.GetInt16(PpsBdeApItem.FehlerFieldID))));
				}
				set
				{
					if (value)
					{
						this[PpsBdeApItem.FehlerFieldID] = ((System.Int16)(-1));
					}
					else
					{
						this[PpsBdeApItem.FehlerFieldID] = ((System.Int16)(0));
					}
				}
			}

			public System.String Fehlertext
			{
				get
				{
					return this.GetNullableString(PpsBdeApItem.FehlertextFieldID);
				}
				set
				{
					this[PpsBdeApItem.FehlertextFieldID] = value;
				}
			}

			/// <summary>
			/// Returns the column 'Fehlertext' with all DbNulls replaced by empty strings.
			/// </summary>
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.String FehlertextValue
			{
				get
				{
					return this.GetString(PpsBdeApItem.FehlertextFieldID);
				}
			}

			public System.Int32? RueckmeldungId
			{
				get
				{
					return this.GetNullableInt32(PpsBdeApItem.RueckmeldungIdFieldID);
				}
				set
				{
					this[PpsBdeApItem.RueckmeldungIdFieldID] = value;
				}
			}

			/// <summary>
			/// Returns the column 'RueckmeldungId' as a non-nullable value.
			/// </summary>
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.Int32 RueckmeldungIdValue
			{
				get
				{
					return this.GetInt32(PpsBdeApItem.RueckmeldungIdFieldID);
				}
			}

			public System.Boolean IstAnteiligeKosten
			{
				get
				{
					return ((System.Boolean)(System.Convert.ToBoolean(this.GetInt16(PpsBdeApItem.IstAnteiligeKostenFieldID))));
				}
				set
				{
					if (value)
					{
						this[PpsBdeApItem.IstAnteiligeKostenFieldID] = ((System.Int16)(-1));
					}
					else
					{
						this[PpsBdeApItem.IstAnteiligeKostenFieldID] = ((System.Int16)(0));
					}
				}
			}

			public System.String Lieferant
			{
				get
				{
					return this.GetNullableString(PpsBdeApItem.LieferantFieldID);
				}
				set
				{
					this[PpsBdeApItem.LieferantFieldID] = value;
				}
			}

			/// <summary>
			/// Returns the column 'Lieferant' with all DbNulls replaced by empty strings.
			/// </summary>
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.String LieferantValue
			{
				get
				{
					return this.GetString(PpsBdeApItem.LieferantFieldID);
				}
			}

			public System.String FfArtikel
			{
				get
				{
					return this.GetNullableString(PpsBdeApItem.FfArtikelFieldID);
				}
				set
				{
					this[PpsBdeApItem.FfArtikelFieldID] = value;
				}
			}

			/// <summary>
			/// Returns the column 'FfArtikel' with all DbNulls replaced by empty strings.
			/// </summary>
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.String FfArtikelValue
			{
				get
				{
					return this.GetString(PpsBdeApItem.FfArtikelFieldID);
				}
			}

			public System.Int32? FfAuspraegungId
			{
				get
				{
					return this.GetNullableInt32(PpsBdeApItem.FfAuspraegungIdFieldID);
				}
				set
				{
					this[PpsBdeApItem.FfAuspraegungIdFieldID] = value;
				}
			}

			/// <summary>
			/// Returns the column 'FfAuspraegungId' as a non-nullable value.
			/// </summary>
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.Int32 FfAuspraegungIdValue
			{
				get
				{
					return this.GetInt32(PpsBdeApItem.FfAuspraegungIdFieldID);
				}
			}

			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.Byte[] Timestamp
			{
				get
				{
					return this.GetBytes(PpsBdeApItem.TimestampFieldID);
				}
				set
				{
					this[PpsBdeApItem.TimestampFieldID] = value;
				}
			}
			#endregion

			///<inheritdoc />
			public override Type EntityType
			{
				get
				{
					return typeof(PpsBdeApItem);
				}
			}


			/// <summary>
			/// Factory method to create a new item.
			/// </summary>
			public static PpsBdeApItem Create(IEntityAdapter adapter, System.Int32 buchungsId, System.Int16 mandant)
			{
				return new PpsBdeApItem(buchungsId, mandant) { Adapter = adapter };
			}

			public static PpsBdeApItem Fetch(IEntityAdapter adapter, System.Int32 buchungsId, System.Int16 mandant)
			{
				return Fetch(adapter, buchungsId, mandant, false);
			}

			public static PpsBdeApItem Fetch(IEntityAdapter adapter, System.Int32 buchungsId, System.Int16 mandant, bool uncommittedSnapshot)
			{
				var parameters = new Renlarex.OfficeLine.Data.QueryParameterList { UncommittedSnapshot = uncommittedSnapshot }
				 .AddClauseParameter(PpsBdeApItem.BuchungsIdFieldID, buchungsId)
				 .AddClauseParameter(PpsBdeApItem.MandantFieldID, mandant)
				;

				return Fetch(adapter, parameters);
			}

			/// <summary>
			/// Fetches an Item by the given qualifying SQL parameters.
			/// </summary>
			public static PpsBdeApItem Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
			{
				return adapter.Fetch<PpsBdeApItem>(parameters);
			}


			/// <summary>
			/// Deletes an existing entity.
			/// </summary>
			public static Boolean Delete(IEntityAdapter adapter, System.Int32 buchungsId, System.Int16 mandant)
			{
				var entity = new PpsBdeApItem(buchungsId, mandant);
				return adapter.TryDelete(entity).IsSucceeded;
			}

			/// <inheritdoc />
			protected override void UpdateConstrainedData(IEntityItem childEntity)
			{
			}
	} // class

	#endregion

	#region PpsBdeApSet

	/// <summary>Represents a set for the table "PPS_BdeAp".</summary>
	[System.Serializable]
	public class PpsBdeApSet : EntitySet<PpsBdeApItem>
	{
			public PpsBdeApSet() : base()
			{
			}
			///<inheritdoc />
			public override Type EntityType
			{
				get
				{
					return typeof(PpsBdeApItem);
				}
			}
			/// <summary>
			/// Fetches a (filtered) list of entities by mandant.
			/// </summary>
			public static PpsBdeApSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
			{
				return Fetch(adapter, mandant, false);
			}

			/// <summary>
			/// Fetches a (filtered) list of entities by mandant.
			/// </summary>
			public static PpsBdeApSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
			{
				var parameters = new Renlarex.OfficeLine.Data.QueryParameterList { UncommittedSnapshot = uncommittedSnapshot }
				 .AddClauseParameter(PpsBdeApItem.MandantFieldID, mandant)
				;

				return Fetch(adapter, parameters);
			}

			/// <summary>
			/// Fetches a (filtered) list of Items with the given parameters.
			/// </summary>
			public static PpsBdeApSet Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
			{
				return adapter.Fetch<PpsBdeApSet>(parameters);
			}

			/// <summary>Returns the item with the given key.</summary>
			public PpsBdeApItem FindItem(System.Int32 buchungsId, System.Int16 mandant)
			{
				var predicateProperties = new Core.ComponentModel.PredicatePropertyCollection();
				predicateProperties.AddEquals(PpsBdeApItem.BuchungsIdFieldID, buchungsId);
				predicateProperties.AddEquals(PpsBdeApItem.MandantFieldID, mandant);

				return this.FindFirst(predicateProperties);
			}
	} // class

	#endregion

	#region PpsBdeImportServerItem

	/// <summary>Represents an entity from the table "PPS_BdeImportServer".</summary>
	[System.Serializable]
	public class PpsBdeImportServerItem : EntityItem
	{
			#region Field descriptors
			public const System.String ImportserverIdFieldID = "ImportserverId";
			public const System.String MandantFieldID = "Mandant";
			public const System.String BezeichnungFieldID = "Bezeichnung";
			public const System.String DatenintervallFieldID = "Datenintervall";
			public const System.String ImportintervallFieldID = "Importintervall";
			public const System.String FaAbgleichFieldID = "FaAbgleich";
			public const System.String MitarbeiterAbgleichFieldID = "MitarbeiterAbgleich";
			public const System.String StillstandAbgleichFieldID = "StillstandAbgleich";
			public const System.String TimestampFieldID = "Timestamp";
			#endregion

			#region Constructors
			public PpsBdeImportServerItem() : base()
			{
			}

			public PpsBdeImportServerItem(System.Int32 importserverId, System.Int16 mandant)
			{
				this.ImportserverId = importserverId;
				this.Mandant = mandant;
			}

			/// <summary>
			/// Creates a new item by it's source.
			/// </summary>
			public PpsBdeImportServerItem(PpsBdeImportServerItem source)
			{
				this.Clone(source);
			}
			#endregion

			#region Data Properties
			public System.Int32 ImportserverId
			{
				get
				{
					return this.GetInt32(PpsBdeImportServerItem.ImportserverIdFieldID);
				}
				set
				{
					this[PpsBdeImportServerItem.ImportserverIdFieldID] = value;
				}
			}

			public System.Int16 Mandant
			{
				get
				{
					return this.GetInt16(PpsBdeImportServerItem.MandantFieldID);
				}
				set
				{
					this[PpsBdeImportServerItem.MandantFieldID] = value;
				}
			}

			public System.String Bezeichnung
			{
				get
				{
					return this.GetString(PpsBdeImportServerItem.BezeichnungFieldID);
				}
				set
				{
					this[PpsBdeImportServerItem.BezeichnungFieldID] = value;
				}
			}

			public System.Int32? Datenintervall
			{
				get
				{
					return this.GetNullableInt32(PpsBdeImportServerItem.DatenintervallFieldID);
				}
				set
				{
					this[PpsBdeImportServerItem.DatenintervallFieldID] = value;
				}
			}

			/// <summary>
			/// Returns the column 'Datenintervall' as a non-nullable value.
			/// </summary>
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.Int32 DatenintervallValue
			{
				get
				{
					return this.GetInt32(PpsBdeImportServerItem.DatenintervallFieldID);
				}
			}

			public System.Int32? Importintervall
			{
				get
				{
					return this.GetNullableInt32(PpsBdeImportServerItem.ImportintervallFieldID);
				}
				set
				{
					this[PpsBdeImportServerItem.ImportintervallFieldID] = value;
				}
			}

			/// <summary>
			/// Returns the column 'Importintervall' as a non-nullable value.
			/// </summary>
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.Int32 ImportintervallValue
			{
				get
				{
					return this.GetInt32(PpsBdeImportServerItem.ImportintervallFieldID);
				}
			}

			public System.Boolean FaAbgleich
			{
				get
				{
					return ((System.Boolean)(System.Convert.ToBoolean(this.GetInt16(PpsBdeImportServerItem.FaAbgleichFieldID))));
				}
				set
				{
					if (value)
					{
						this[PpsBdeImportServerItem.FaAbgleichFieldID] = ((System.Int16)(-1));
					}
					else
					{
						this[PpsBdeImportServerItem.FaAbgleichFieldID] = ((System.Int16)(0));
					}
				}
			}

			public System.Boolean MitarbeiterAbgleich
			{
				get
				{
					return ((System.Boolean)(System.Convert.ToBoolean(this.GetInt16(PpsBdeImportServerItem.MitarbeiterAbgleichFieldID))));
				}
				set
				{
					if (value)
					{
						this[PpsBdeImportServerItem.MitarbeiterAbgleichFieldID] = ((System.Int16)(-1));
					}
					else
					{
						this[PpsBdeImportServerItem.MitarbeiterAbgleichFieldID] = ((System.Int16)(0));
					}
				}
			}

			public System.Boolean StillstandAbgleich
			{
				get
				{
					return ((System.Boolean)(System.Convert.ToBoolean(this.GetInt16(PpsBdeImportServerItem.StillstandAbgleichFieldID))));
				}
				set
				{
					if (value)
					{
						this[PpsBdeImportServerItem.StillstandAbgleichFieldID] = ((System.Int16)(-1));
					}
					else
					{
						this[PpsBdeImportServerItem.StillstandAbgleichFieldID] = ((System.Int16)(0));
					}
				}
			}

			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public System.Byte[] Timestamp
			{
				get
				{
					return this.GetBytes(PpsBdeImportServerItem.TimestampFieldID);
				}
				set
				{
					this[PpsBdeImportServerItem.TimestampFieldID] = value;
				}
			}
			#endregion

			///<inheritdoc />
			public override Type EntityType
			{
				get
				{
					return typeof(PpsBdeImportServerItem);
				}
			}


			/// <summary>
			/// Factory method to create a new item.
			/// </summary>
			public static PpsBdeImportServerItem Create(IEntityAdapter adapter, System.Int32 importserverId, System.Int16 mandant)
			{
				return new PpsBdeImportServerItem(importserverId, mandant) { Adapter = adapter };
			}

			public static PpsBdeImportServerItem Fetch(IEntityAdapter adapter, System.Int32 importserverId, System.Int16 mandant)
			{
				return Fetch(adapter, importserverId, mandant, false);
			}

			public static PpsBdeImportServerItem Fetch(IEntityAdapter adapter, System.Int32 importserverId, System.Int16 mandant, bool uncommittedSnapshot)
			{
				var parameters = new Renlarex.OfficeLine.Data.QueryParameterList { UncommittedSnapshot = uncommittedSnapshot }
				 .AddClauseParameter(PpsBdeImportServerItem.ImportserverIdFieldID, importserverId)
				 .AddClauseParameter(PpsBdeImportServerItem.MandantFieldID, mandant)
				;

				return Fetch(adapter, parameters);
			}

			/// <summary>
			/// Fetches an Item by the given qualifying SQL parameters.
			/// </summary>
			public static PpsBdeImportServerItem Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
			{
				return adapter.Fetch<PpsBdeImportServerItem>(parameters);
			}


			/// <summary>
			/// Deletes an existing entity.
			/// </summary>
			public static Boolean Delete(IEntityAdapter adapter, System.Int32 importserverId, System.Int16 mandant)
			{
				var entity = new PpsBdeImportServerItem(importserverId, mandant);
				return adapter.TryDelete(entity).IsSucceeded;
			}

			/// <inheritdoc />
			protected override void UpdateConstrainedData(IEntityItem childEntity)
			{
			}
	} // class

	#endregion

	#region PpsBdeImportServerSet

	/// <summary>Represents a set for the table "PPS_BdeImportServer".</summary>
	[System.Serializable]
	public class PpsBdeImportServerSet : EntitySet<PpsBdeImportServerItem>
	{
			public PpsBdeImportServerSet() : base()
			{
			}
			///<inheritdoc />
			public override Type EntityType
			{
				get
				{
					return typeof(PpsBdeImportServerItem);
				}
			}
			/// <summary>
			/// Fetches a (filtered) list of entities by mandant.
			/// </summary>
			public static PpsBdeImportServerSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
			{
				return Fetch(adapter, mandant, false);
			}

			/// <summary>
			/// Fetches a (filtered) list of entities by mandant.
			/// </summary>
			public static PpsBdeImportServerSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
			{
				var parameters = new Renlarex.OfficeLine.Data.QueryParameterList { UncommittedSnapshot = uncommittedSnapshot }
				 .AddClauseParameter(PpsBdeImportServerItem.MandantFieldID, mandant)
				;

				return Fetch(adapter, parameters);
			}

			/// <summary>
			/// Fetches a (filtered) list of Items with the given parameters.
			/// </summary>
			public static PpsBdeImportServerSet Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
			{
				return adapter.Fetch<PpsBdeImportServerSet>(parameters);
			}

			/// <summary>Returns the item with the given key.</summary>
			public PpsBdeImportServerItem FindItem(System.Int32 importserverId, System.Int16 mandant)
			{
				var predicateProperties = new Core.ComponentModel.PredicatePropertyCollection();
				predicateProperties.AddEquals(PpsBdeImportServerItem.ImportserverIdFieldID, importserverId);
				predicateProperties.AddEquals(PpsBdeImportServerItem.MandantFieldID, mandant);

				return this.FindFirst(predicateProperties);
			}
	} // class

	#endregion
} // namespace
