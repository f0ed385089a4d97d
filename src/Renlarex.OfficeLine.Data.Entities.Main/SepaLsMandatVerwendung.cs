using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	///  Container, in dem die zum jeweiligen Mandat zugehörigen Lastschrifttransaktionen gespeichert werden.
	/// </summary>
	[Serializable]
	public class SepaLsMandatVerwendungItem : EntityItem
	{
		/// <summary>
		///  Konstante für den Namen der Spalte: Id
		/// </summary>
		public const string IdFieldID = "Id";
		/// <summary>
		///  Konstante für den Namen der Spalte: MandatId
		/// </summary>
		public const string MandatIdFieldID = "MandatId";
		/// <summary>
		///  Konstante für den Namen der Spalte: Mandant
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		///  Konstante für den Namen der Spalte: LastschriftDatum
		/// </summary>
		public const string LastschriftDatumFieldID = "LastschriftDatum";
		/// <summary>
		///  Konstante für den Namen der Spalte: LastschriftBetrag
		/// </summary>
		public const string LastschriftBetragFieldID = "LastschriftBetrag";
		/// <summary>
		///  Konstante für den Namen der Spalte: VerwendungsZweck
		/// </summary>
		public const string VerwendungsZweckFieldID = "VerwendungsZweck";
		/// <summary>
		///  Konstante für den Namen der Spalte: Timestamp
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		///  Default Constructor
		/// </summary>
		public SepaLsMandatVerwendungItem()
		{
		}

		/// <summary>
		///  Constructor for initializing primary key and identities
		/// </summary>
		/// <remarks>
		///  This method is intended for creation of a new item that
		///  contains references to item with identity.
		/// </remarks>
		public SepaLsMandatVerwendungItem(int id, short mandant) 
		{
			// The key is the pair Id and Mandant, even though Id is described as generated across
			// all companies. Fetch and Delete both need the matching Mandant.
			this.Id = id;
			this.Mandant = mandant;
		}

		/// <summary>
		///  Copy Constructor (internal use)
		/// </summary>
		/// <remarks>
		///  This method is intended for internal use only. Avoid
		///  using of this method in the business logic.
		/// </remarks>
		public SepaLsMandatVerwendungItem(SepaLsMandatVerwendungItem source)
		{
			// The copy constructor keeps the source Id, unlike SepaLsMandatVersionItem, which
			// resets its Id to 0. A copy saved here therefore still carries the source key.
			this.Clone(source);
		}

		/// <summary>
		///  Spalte: Id
		/// </summary>
		/// <remarks>
		///  Database type: int, Not Null.
		///  Generierter Primärschlüssel über alle Mandate.
		/// </remarks>
		public int Id 
		{
			get { return this.GetInt32(SepaLsMandatVerwendungItem.IdFieldID); }
			set { this[IdFieldID] = value; }
		}

		/// <summary>
		///  Spalte: MandatId
		/// </summary>
		/// <remarks>
		///  Database type: int, Can be null.
		///  Referenz auf die Datensätze in SepaLsMandatVersion
		/// </remarks>
		public int? MandatId 
		{
			get { return this.GetNullableInt32(SepaLsMandatVerwendungItem.MandatIdFieldID); }
			set { this[MandatIdFieldID] = value; }
		}

		/// <summary>
		///  Spalte: MandatId
		/// </summary>
		/// <remarks>
		///  Database type: int, Not Null.
		///  Referenz auf die Datensätze in SepaLsMandatVersion
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int MandatIdValue 
		{
			// This reads the nullable MandatId column through GetInt32, so check MandatId first.
			get { return this.GetInt32(SepaLsMandatVerwendungItem.MandatIdFieldID); }
		}

		/// <summary>
		///  Spalte: Mandant
		/// </summary>
		/// <remarks>
		///  Database type: smallint, Not Null.
		///  Mandant
		/// </remarks>
		public short Mandant 
		{
			get { return this.GetInt16(SepaLsMandatVerwendungItem.MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		///  Spalte: LastschriftDatum
		/// </summary>
		/// <remarks>
		///  Database type: datetime, Can be null.
		///  Datum der Lastschrift
		/// </remarks>
		public DateTime? LastschriftDatum 
		{
			get { return this.GetNullableDateTime(SepaLsMandatVerwendungItem.LastschriftDatumFieldID); }
			set { this[LastschriftDatumFieldID] = value; }
		}

		/// <summary>
		///  Spalte: LastschriftDatum
		/// </summary>
		/// <remarks>
		///  Database type: datetime, Can be null.
		///  Datum der Lastschrift
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public DateTime LastschriftDatumValue 
		{
			// This reads the nullable LastschriftDatum column through GetDateTime, so check
			// LastschriftDatum first.
			get { return this.GetDateTime(SepaLsMandatVerwendungItem.LastschriftDatumFieldID); }
		}

		/// <summary>
		///  Spalte: LastschriftBetrag
		/// </summary>
		/// <remarks>
		///  Database type: DECIMAL(16, 4), Can be null.
		///  Lastschriftbetrag
		/// </remarks>
		public decimal? LastschriftBetrag 
		{
			// The column is DECIMAL(16, 4). Values with more than 4 decimal places, or more than
			// 12 digits before the point, do not fit the column. Null means no amount is stored.
			get { return this.GetNullableDecimal(SepaLsMandatVerwendungItem.LastschriftBetragFieldID); }
			set { this[LastschriftBetragFieldID] = value; }
		}

		/// <summary>
		///  Spalte: LastschriftBetrag
		/// </summary>
		/// <remarks>
		///  Database type: DECIMAL(16, 4), Can be null.
		///  Lastschriftbetrag
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal LastschriftBetragValue 
		{
			// This reads the nullable amount through GetDecimal, so check LastschriftBetrag for
			// null first.
			get { return this.GetDecimal(SepaLsMandatVerwendungItem.LastschriftBetragFieldID); }
		}

		/// <summary>
		///  Spalte: VerwendungsZweck
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(124), Can be null.
		///  Verwendungszweck / Nur f. Fehlerlisten
		/// </remarks>
		public string VerwendungsZweck 
		{
			// The column holds at most 124 characters. The adapter and the database decide what
			// happens to longer text.
			get { return this.GetNullableString(SepaLsMandatVerwendungItem.VerwendungsZweckFieldID); }
			set { this[VerwendungsZweckFieldID] = value; }
		}

		/// <summary>
		///  Spalte: VerwendungsZweck
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(124), Can be null.
		///  Verwendungszweck / Nur f. Fehlerlisten
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string VerwendungsZweckValue 
		{
			get { return this.GetString(SepaLsMandatVerwendungItem.VerwendungsZweckFieldID); }
		}

		/// <summary>
		///  Spalte: Timestamp
		/// </summary>
		/// <remarks>
		///  Database type: timestamp, Not Null.
		///  Dieses Feld darf ausschliesslich von der Datenbank
		///  verändert bzw. verwendet werden!
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp 
		{
			// The database sets this row version. Callers should leave it as loaded.
			get { return this.GetBytes(SepaLsMandatVerwendungItem.TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		///  Eigenschaft: EntityType
		/// </summary>
		/// <remarks>
		///  Dieses Attribut enthält den Typ des Business
		///  Entities, das von diesem impliziten Datensatz
		///  verarbeitet wird. 
		///  Der Wert dieser Eigenschaft wird vom OfficeLine-Data
		///  Anbieter intern verwendet, um den Datenaustausch mit
		///  der Datenbank zu kontrollieren.
		/// </remarks>
		public override System.Type EntityType
		{
			get
			{
				return typeof(SepaLsMandatVerwendungItem);
			}
		}

		/// <summary>
		///  Erzeugen einer neue Instanz
		/// </summary>
		public static SepaLsMandatVerwendungItem Create(IEntityAdapter adapter, int id, short mandant)
		{
			// Only the key and the adapter are set. Id has to be given by the caller; nothing here
			// generates it.
			return new SepaLsMandatVerwendungItem(id, mandant){Adapter = adapter};
		}

		/// <summary>
		///  Holt die vorhanden Instanz aus der Datenbank
		/// </summary>
		public static SepaLsMandatVerwendungItem Fetch(
			IEntityAdapter adapter, 
			int id, 
			short mandant)
		{ 
			return Fetch(
				adapter, 
				id, 
				mandant, 
				false);
		}

		/// <summary>
		///  Holt die vorhanden Instanz aus der Datenbank
		/// </summary>
		public static SepaLsMandatVerwendungItem Fetch(
			IEntityAdapter adapter, 
			int id, 
			short mandant, 
			bool uncommittedSnapshot)
		{ 
			QueryParameterList parameters = new QueryParameterList();
			// True lets the read see rows that other transactions have not yet committed.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(IdFieldID, id);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return SepaLsMandatVerwendungItem.Fetch(
				adapter, 
				parameters);
		}

		/// <summary>
		///  Holt die vorhanden Instanz aus der Datenbank
		/// </summary>
		public static SepaLsMandatVerwendungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<SepaLsMandatVerwendungItem>(parameters);
		}

		/// <summary>
		///  Löscht die Instanz aus der Datenbank
		/// </summary>
		/// <returns>
		///  Ein Wert der angibt, ob der Löschvorgang erfolgreich war
		/// </returns>
		public static bool Delete(IEntityAdapter adapter, int id, short mandant)
		{
			SepaLsMandatVerwendungItem entity = new SepaLsMandatVerwendungItem( 
			id, mandant);
			// A key-only item without a Timestamp is passed to TryDelete. Only success or failure
			// comes back.
			return adapter.TryDelete(entity).IsSucceeded;
		}

		/// <summary>
		///  Hook method for additional operations after mandant record creation
		/// </summary>
		/// <remarks>
		///  This method enables you to maintain a reference in this
		///  implicit record (resulting from creation of 1:1 relation
		///  record), to its parent record.
		///
		///  This method will be invoked when objectAssignmentRequired
		///  parameter has been specified as true.
		/// </remarks>
		protected override void UpdateConstrainedData (IEntityItem childEntity)
		{


		}
	}
	
	/// <summary>
	///  Container, in dem die zum jeweiligen Mandat zugehörigen Lastschrifttransaktionen gespeichert werden.
	/// </summary>
	[Serializable]
	public class SepaLsMandatVerwendungSet : EntitySet<SepaLsMandatVerwendungItem>
	{
		/// <summary>
		///  Default constructor
		/// </summary>
		public SepaLsMandatVerwendungSet()
		{
		}

		/// <summary>
		///  Property: EntityType
		/// </summary>
		/// <remarks>
		///  This property is intended for internal use only. Avoid
		///  using of this property in the business logic.
		/// </remarks>
		/// <value>
		///  Represents type of entity.
		/// </value>
		public override System.Type EntityType
		{
			get
			{
				return typeof(SepaLsMandatVerwendungItem);
			}
		}

		/// <summary>
		///  Holt die Liste aus der Datenbank
		/// </summary>
		public static SepaLsMandatVerwendungSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(
				adapter,
				mandant,
				false);
		}

		/// <summary>
		///  Holt eine Liste aus der Datenbank
		/// </summary>
		public static SepaLsMandatVerwendungSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal must match MandantFieldID.
			parameters.AddClauseParameter("Mandant", mandant);
			
			return Fetch(
				adapter,
				parameters);
		}

		/// <summary>
		///  Holt die neue Liste aus der Datenbank
		/// </summary>
		/// <remarks>
		///  Diese Methode kapselt die erforderlichen Aufrufe des
		///  Adapters. Die Methode erzeugt eine neue Instanz der
		///  Liste, belädt sie mit den angegebenen Parametern und
		///  liefert sie zurück.
		/// </remarks>
		public static SepaLsMandatVerwendungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<SepaLsMandatVerwendungSet>(parameters);
		}

		/// <summary>
		///  Sucht nach einem Listenelement
		/// </summary>
		/// <remarks>
		///  ACHTUNG: Beim Einsatz dieser Methode wird die gesamte
		///  Liste auf dem Client geladen und auf Gleichheit geprüft.
		///  In einer Clusterumgebung sollten Sie diese Methode nur bei
		///  sehr kleinen Listen einsetzen und ansonsten auf einen
		///  anderen Methode (C1/O2) ausweichen. Ohnehin gilt, dass mit
		///  dieser Methode ausschließlich neue, lokale (nicht gespeicherte!)
		///  Listenelemente gesucht werden, welche somit nicht mit den auf
		///  dem Server geladenen Daten kollidieren.
		/// </remarks>
		public SepaLsMandatVerwendungItem FindItem(int id, short mandant)
		{
			Renlarex.Core.ComponentModel.PredicatePropertyCollection predicates = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			// "Id" must match IdFieldID exactly. The search runs only over the items already in
			// this set.
			predicates.AddEquals("Id", id);
			predicates.AddEquals("Mandant", mandant);
			
			return this.FindFirst(predicates);
		}
		
		/// <summary>
		///  Holt die Liste aus der Datenbank
		/// </summary>
		public static SepaLsMandatVerwendungSet Fetch(IEntityAdapter adapter, int mandatId, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Debits are listed per mandate, and Mandant keeps the result inside one company.
			// MandatId is nullable, so debits without a mandate are not returned by this filter.
			parameters.AddClauseParameter("MandatId", mandatId);
			parameters.AddClauseParameter("Mandant", mandant);
			
			return Fetch(
				adapter,
				parameters);
		}
	}
}
