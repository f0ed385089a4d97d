using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a EKPosChargenArchiv value.
	/// </summary>
	[Serializable()]
	public class ArchivEKPosChargenItem : EntityItem
	{
///<summary>
/// Fieldname <b>AenderungsNr</b>
///</summary>
///<remarks>
/// Change number for table <i>ArchivEKAenderung</i><br />
/// Prüfung auf Plausibilität und Eindeutigkeit<br />
/// <br /> Anwendung [B-UsrPoints]<br /> Table: EKChargenArchiv, ArchivEKChargen<br /> Change number for table ArchivEKAenderung<br /> Prüfung auf Plausibilität und Eindeutigkeit
/// </remarks>
		public const string AenderungsNrFieldID = "AenderungsNr";
///<summary>
/// Fieldname <b>BelPosId</b>
///</summary>
///<remarks>
/// Database Table EKChargenArchiv<br />
/// Id of record for table <i>{3A4C57B5-D651-44E6-9EDA-B67A91FCE229=|Object|=7842972,8022212,7842972;{{ProgOMOID={3A4C57B5-D651-44E6-9EDA-B67A91FCE229}|||ProgOMPID={F299DC50-59AF-41A3-AD24-D9C836C3C3B8}|||ProgOMAID=B679D965-E7B6-44DC-AA05-7C74B71DD0AE|||MetaDesc=7ff4fe5e-349d-440c-ade2-74ce8c54c3f4}}</i><br />
/// <br /> Anwendung []<br /> Table: EKChargenArchiv<br /> Id of record for table {3A4C57B5-D651-44E6-9EDA-B67A91FCE229=|Object|=7842972,8022212,7842972;{{ProgOMOID={3A4C57B5-D651-44E6-9EDA-B67A91FCE229}|||ProgOMPID={F299DC50-59AF-41A3-AD24-D9C836C3C3B8}|||ProgOMAID=B679D965-E7B6-44DC-AA05-7C74B71DD0AE|||MetaDesc=7ff4fe5e-349d-440c-ade2-74ce8c54c3f4}}
/// </remarks>
		public const string BelPosIdFieldID = "BelPosId";
///<summary>
/// Fieldname <b>PlatzID</b>
///</summary>
///<remarks>
/// Location identification<br />
/// Identifikation fuer Lager-Platz<br />
/// <br /> Anwendung [B-CapBestand]<br /> Table: EKChargenArchiv<br /> Location identification<br /> Identifikation fuer Lager-Platz
/// </remarks>
		public const string PlatzIDFieldID = "PlatzID";
///<summary>
/// Fieldname <b>Charge</b>
///</summary>
///<remarks>
/// chargeno<br />
/// Unique identification for Spacetype, location, serie number<br />
/// <br /> Anwendung [B-UsrPoints]<br /> Table: BLPosChargen, BLBegChargen, LPMischCharge, EKChargenArchiv, WPPosMisch, WPPosChargen, WPPosEinlagerung, WPPosKommi, ArchivEKChargen<br /> chargeno<br /> Unique identification for Spacetype, location, serie number
/// </remarks>
		public const string ChargeFieldID = "Charge";
///<summary>
/// Fieldname <b>Mandant</b>
///</summary>
///<remarks>
/// mandant<br />
/// Mandant<br />
/// <br /> Anwendung [SdProtokollDLog]<br /> Table: BelArchiv, BelPositionArchiv, EKChargenArchiv, AufAuftrag, AufPosition, AufBelArchiv, AufPosArchiv, ArchivEKPositionStueli, ArchivEKBelege, ArchivEKAenderung, ArchivEKChargen, ArchivVKBelege, ArchivVKAenderung, ArchivVKPositionStueli, ArchivVKChargen<br /> mandant<br /> Mandant
/// </remarks>
		public const string MandantFieldID = "Mandant";
///<summary>
/// Fieldname <b>BestandsID</b>
///</summary>
///<remarks>
/// BestandsID<br />
/// Identifikation aus Bestandstabellen<br />
/// <br /> Anwendung [B-CapBestand]<br /> Table: EKChargenArchiv, ArchivEKChargen<br /> BestandsID<br /> Identifikation aus Bestandstabellen
/// </remarks>
		public const string BestandsIDFieldID = "BestandsID";
///<summary>
/// Fieldname <b>BelPosStID</b>
///</summary>
///<remarks>
/// Beleg-Position Stueli-Id<br />
/// Beleg Pos-Id<br />
/// <br /> Anwendung [B-Fertig]<br /> Table: BLFPosStueli, EKPosStueli, BLPosChargen, VKPosStueli, ArchivEKPositionStueli, ArchivVKPositionStueli, EKChargenArchiv, ArchivEKChargen<br /> Beleg-Position Stueli-Id<br /> Beleg Pos-Id
/// </remarks>
		public const string BelPosStIDFieldID = "BelPosStID";
///<summary>
/// Fieldname <b>Menge</b>
///</summary>
///<remarks>
/// Menge<br />
/// <br /> Anwendung [B-UsrPoints]<br /> Table: BelPosition, BelPositionArchiv, LPExArtikel, LPAuswExArtikel, EKPosition, BLPosition, BLBegArtikel, BLBegChargen, BLPosChargen, BLStkBegArtikel, BLStkBegLposition, BestandChargenWrk, VKPosition, BestelllVorschlag, LPBestellvorsch, DigaufArtikel, AufPosition, AufPosArchiv, DigAufArtikelLPVkl, WPPosition, WPPosChargen, WPPosEinlagerung, WPWareneingang, WPPosMisch, WPPosKommi, WPPosAmend, WPWarenausgang, WPPosStueli, AufwandPosition, ProjektBudgetPosition, BestandPosWrk, ProjektBestandPosWrk, ArchivVKBelPos, ArchivEKBelPos, ArchivEKChargen, FiBudgetPos, EKChargenArchiv, ArchivVKChargen, Menge
/// </remarks>
		public const string MengeFieldID = "Menge";
///<summary>
/// Fieldname <b>KZBestandBuchen</b>
///</summary>
///<remarks>
/// Buchungskennzeichen<br />
/// <br /> Anwendung [B-UsrPoints]<br /> Table: EKChargenArchiv, ArchivEKChargen<br /> Buchungskennzeichen
/// </remarks>
		public const string KZBestandBuchenFieldID = "KZBestandBuchen";
///<summary>
/// Fieldname <b>MengeLPGebucht</b>
///</summary>
///<remarks>
/// buchungsmenge Logistikprozess<br />
/// Falls eine Ware gebucht/reserviert wird von einem Besand der nicht im Feld holBestand hinterlegt ist, wird hier die gebuchte Menge erfasst<br />
/// <br /> Anwendung [B-UsrPoints]<br /> Table: EKChargenArchiv<br /> buchungsmenge Logistikprozess<br /> Falls eine Ware gebucht/reserviert wird von einem Besand der nicht im Feld holBestand hinterlegt ist, wird hier die gebuchte Menge erfasst
/// </remarks>
		public const string MengeLPGebuchtFieldID = "MengeLPGebucht";
///<summary>
/// Fieldname <b>Timestamp</b>
///</summary>
///<remarks>
/// <br /> Anwendung [B-UsrPoints]<br /> Table: BelArchiv, BelPositionArchiv, EKChargenArchiv, AufAuftrag, AufPosition, AufBelArchiv, AufPosArchiv, ArchivEKPositionStueli, ArchivEKBelege, ArchivEKAenderung, ArchivEKChargen, ArchivVKBelege, ArchivVKAenderung, ArchivVKPositionStueli, ArchivVKChargen
/// </remarks>
		public const string TimestampFieldID = "Timestamp";


		/// <summary>
		/// Initializes a new instance of ArchivEKPosChargenItem.
		/// </summary>
		public ArchivEKPosChargenItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of ArchivEKPosChargenItem.
		/// </summary>
		/// <param name="aenderungsNr">Value for AenderungsNr.</param>
		/// <param name="belPosId">Value for BelPosId.</param>
		/// <param name="platzID">Value for PlatzID.</param>
		/// <param name="charge">Value for Charge.</param>
		/// <param name="mandant">Value for Mandant.</param>
		public ArchivEKPosChargenItem(int aenderungsNr, int belPosId, int platzID, string charge, short mandant) 
		{
			// The five values set here are exactly the key columns used by Fetch and Delete, so an
			// item built this way identifies one row but carries no other data.
			this.AenderungsNr = aenderungsNr;
			this.BelPosId = belPosId;
			this.PlatzID = platzID;
			this.Charge = charge;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of ArchivEKPosChargenItem.
		/// </summary>
		/// <param name="source">Source to copy values from.</param>
		public ArchivEKPosChargenItem(ArchivEKPosChargenItem source) 
		{
			// Copies field values from the source instead of sharing them, as far as Clone does
			// so; the source must not be null.
			this.Clone(source);
		}
		/// <summary>
		/// Change number for table <i>ArchivEKAenderung</i>
		/// <br/>Prüfung auf Plausibilität und Eindeutigkeit
		/// </summary>
		public int AenderungsNr
		{
			get
			{
				return GetInt32(AenderungsNrFieldID);
			}
			set
			{
				this[AenderungsNrFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets <c>BelPosId</c> field value.
		/// </summary>
		/// <remarks>
		/// Id of record for table <i>{3A4C57B5-D651-44E6-9EDA-B67A91FCE229=|Object|=7842972,8022212,7842972;{{ProgOMOID={3A4C57B5-D651-44E6-9EDA-B67A91FCE229}|||ProgOMPID={F299DC50-59AF-41A3-AD24-D9C836C3C3B8}|||ProgOMAID=B679D965-E7B6-44DC-AA05-7C74B71DD0AE|||MetaDesc=7ff4fe5e-349d-440c-ade2-74ce8c54c3f4}}</i>
		/// </remarks>
		public int BelPosId
		{
			get
			{
				return GetInt32(BelPosIdFieldID);
			}
			set
			{
				this[BelPosIdFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets <c>PlatzID</c> field value.
		/// </summary>
		/// <remarks>
		/// Identifikation fuer Lager-Platz
		/// </remarks>
		public int PlatzID
		{
			get
			{
				return GetInt32(PlatzIDFieldID);
			}
			set
			{
				this[PlatzIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets <c>Charge</c> field value.
		/// </summary>
		/// <remarks>
		/// Unique identification for Spacetype, location, serie number
		/// </remarks>
		public string Charge
		{
			get
			{
				return GetString(ChargeFieldID);
			}
			set
			{
				this[ChargeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets <c>Mandant</c> field value.
		/// </summary>
		/// <remarks>
		/// Mandant
		/// </remarks>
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
		/// Gets or sets <c>BestandsID</c> field value.
		/// </summary>
		/// <remarks>
		/// Identifikation aus Bestandstabellen
		/// </remarks>
		public Nullable<int> BestandsID
		{
			get
			{
				return GetNullableInt32(BestandsIDFieldID);
			}
			set
			{
				this[BestandsIDFieldID] = value;
			}
		}
		/// <summary>
		/// Unlike BestandsID, this reads the column as a plain int, and is hidden from binding so
		/// grids show only the nullable form.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public int BestandsIDValue
		{
			get { return GetInt32(BestandsIDFieldID); }
		}

		/// <summary>
		/// Gets or sets <c>BelPosStID</c> field value.
		/// </summary>
		/// <remarks>
		/// Beleg Pos-Id
		/// </remarks>
		public Nullable<int> BelPosStID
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
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public int BelPosStIDValue
		{
			get { return GetInt32(BelPosStIDFieldID); }
		}

		/// <summary>
		/// Gets or sets <c>Menge</c> field value.
		/// </summary>
		public Nullable<decimal> Menge
		{
			get
			{
				return GetNullableDecimal(MengeFieldID);
			}
			set
			{
				this[MengeFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal MengeValue
		{
			get { return GetDecimal(MengeFieldID); }
		}

		/// <summary>
		/// Gets or sets <c>KZBestandBuchen</c> field value.
		/// </summary>
		public bool KZBestandBuchen
		{
			get
			{
				// The column stores a short, and Convert.ToBoolean treats any non-zero value as
				// true, so both -1 and 1 read back as true.
				return Convert.ToBoolean(GetInt16(KZBestandBuchenFieldID));
			}
			set
			{
				// True is written as -1 and false as 0, keeping the stored value in the
				// all-bits-set convention for true; writing 1 would still read as true here but
				// may differ for other readers of the column.
				if(value)
				{
					// The cast to short matters because the indexer stores the boxed object, and
					// an int would not match the column's short type.
					this[KZBestandBuchenFieldID] = (short)-1;
				}
				else
				{
					this[KZBestandBuchenFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Gets or sets <c>MengeLPGebucht</c> field value.
		/// </summary>
		/// <remarks>
		/// Falls eine Ware gebucht/reserviert wird von einem Besand der nicht im Feld holBestand hinterlegt ist, wird hier die gebuchte Menge erfasst
		/// </remarks>
		public Nullable<decimal> MengeLPGebucht
		{
			get
			{
				return GetNullableDecimal(MengeLPGebuchtFieldID);
			}
			set
			{
				this[MengeLPGebuchtFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal MengeLPGebuchtValue
		{
			get { return GetDecimal(MengeLPGebuchtFieldID); }
		}

		/// <summary>
		/// Gets or sets <c>Timestamp</c> field value.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// The byte array is the row version column; it is hidden from binding and UI because
			// users should not edit it.
			get
			{
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the contained EntityType value.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(ArchivEKPosChargenItem); }
		}

		#region Create, Read, Delete Operations

		/// <summary>
		/// Attaches a new ArchivEKPosChargenItem instance to the specified adapter.
		/// </summary>
		/// <param name="adapter">Data access provider (DbAdapter).</param>
		/// <param name="aenderungsNr">Value for AenderungsNr.</param>
		/// <param name="belPosId">Value for BelPosId.</param>
		/// <param name="platzID">Value for PlatzID.</param>
		/// <param name="charge">Value for Charge.</param>
		/// <param name="mandant">Value for Mandant.</param>
		/// <returns>A new ArchivEKPosChargenItem instance.</returns>
		public static ArchivEKPosChargenItem Create
			(
			IEntityAdapter adapter,
			int aenderungsNr,
			int belPosId,
			int platzID,
			string charge,
			short mandant
			)
		{
			// The adapter is attached but nothing is saved; the caller must still persist the new
			// item through the adapter.
			return new ArchivEKPosChargenItem(aenderungsNr, belPosId, platzID, charge, mandant)
			{
				Adapter = adapter
			};
		}
		
		#region Fetch and Select Operations
		/// <summary>
		/// Gets an instance of ArchivEKPosChargenItem.
		/// </summary>
		/// <param name="adapter">Data access provider (DbAdapter).</param>
		/// <param name="aenderungsNr">Primary key value of AenderungsNr.</param>
		/// <param name="belPosId">Primary key value of BelPosId.</param>
		/// <param name="platzID">Primary key value of PlatzID.</param>
		/// <param name="charge">Primary key value of Charge.</param>
		/// <param name="mandant">Primary key value of Mandant.</param>
		/// <returns>A fully populated ArchivEKPosChargenItem instance.</returns>
		public static ArchivEKPosChargenItem Fetch
			(
			IEntityAdapter adapter,
			int aenderungsNr,
			int belPosId,
			int platzID,
			string charge,
			short mandant
			)
		{
			// Defaults to a read without the uncommitted snapshot option.
			return Fetch(adapter, aenderungsNr, belPosId, platzID, charge, mandant, false);
		}
		/// <summary>
		/// Gets an instance of ArchivEKPosChargenItem.
		/// </summary>
		/// <param name="adapter">Data access provider (DbAdapter).</param>
		/// <param name="aenderungsNr">Primary key value of AenderungsNr.</param>
		/// <param name="belPosId">Primary key value of BelPosId.</param>
		/// <param name="platzID">Primary key value of PlatzID.</param>
		/// <param name="charge">Primary key value of Charge.</param>
		/// <param name="mandant">Primary key value of Mandant.</param>
		/// <param name="uncommittedSnapshot">Indicates whether to use combinations of row locks to achieve snapshot isolation.</param>
		/// <returns>A fully populated ArchivEKPosChargenItem instance.</returns>
		public static ArchivEKPosChargenItem Fetch
			(
			IEntityAdapter adapter,
			int aenderungsNr,
			int belPosId,
			int platzID,
			string charge,
			short mandant,
			bool uncommittedSnapshot
			)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// All five key columns, including the string Charge, are required to identify a single
			// batch row; passing a different Charge value finds a different row or none.
			parameters.AddClauseParameter(AenderungsNrFieldID, aenderungsNr);
			parameters.AddClauseParameter(BelPosIdFieldID, belPosId);
			parameters.AddClauseParameter(PlatzIDFieldID, platzID);
			parameters.AddClauseParameter(ChargeFieldID, charge);
			parameters.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Gets an instance of ArchivEKPosChargenItem.
		/// </summary>
		/// <remarks>Use QueryParameterList to specify a custom where condition.</remarks>
		/// <param name="adapter">Data access provider (DbAdapter).</param>
		/// <param name="parameters">Specify custom parameters here.</param>
		/// <returns>A fully populated ArchivEKPosChargenItem instance.</returns>
		public static ArchivEKPosChargenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns what the adapter yields for the key, so whether a missing row gives null or
			// an empty item depends on the adapter.
			return adapter.Fetch<ArchivEKPosChargenItem>(parameters);
		}
		#endregion


		/// <summary>
		/// Deletes an instance of ArchivEKPosChargenItem.
		/// </summary>
		/// <param name="adapter">Data access provider (DbAdapter)</param>
		/// <param name="aenderungsNr">Primary key value of AenderungsNr.</param>
		/// <param name="belPosId">Primary key value of BelPosId.</param>
		/// <param name="platzID">Primary key value of PlatzID.</param>
		/// <param name="charge">Primary key value of Charge.</param>
		/// <param name="mandant">Primary key value of Mandant.</param>
		/// <returns>true if the entity is deleted successfully.</returns>
		public static bool Delete
			(
			IEntityAdapter adapter,
			int aenderungsNr,
			int belPosId,
			int platzID,
			string charge,
			short mandant
			)
		{
			// Delete needs only the key, so a transient item holding just the five key values is
			// enough; no prior fetch is done and no timestamp is sent.
			ArchivEKPosChargenItem item = new ArchivEKPosChargenItem(aenderungsNr, belPosId, platzID, charge, mandant);
			// Returns false when the adapter reports failure, instead of throwing, so callers must
			// check the result.
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion

		/// <summary>
		/// Updates entities on which foreign keys rely or validations depend.
		/// </summary>
		/// <param name="childEntity">Entity to access as needed when performing the update.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	} // class ArchivEKPosChargenItem
} // namespace Renlarex.OfficeLine.Data.Entities.Main
