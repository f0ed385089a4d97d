namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;
	
	[System.Serializable]
	public class IVBelegePosChargenHistorieItem : EntityItem
	{
		#region Public constants

		/// <summary>
		/// FieldID-Konstante für das IVBelegePosChargenHistorieItem-Feld ZaehllisteID
		/// </summary>
		public const string ZaehllisteIDFieldID					= "ZaehllisteID";
		/// <summary>
		/// FieldID-Konstante für das IVBelegePosChargenHistorieItem-Feld Position
		/// </summary>
		public const string PositionFieldID						= "Position";
		/// <summary>
		/// FieldID-Konstante für das IVBelegePosChargenHistorieItem-Feld Mandant
		/// </summary>
		public const string MandantFieldID						= "Mandant";
		/// <summary>
		/// FieldID-Konstante für das IVBelegePosChargenHistorieItem-Feld Charge
		/// </summary>
		public const string ChargeFieldID						= "Charge";
		/// <summary>
		/// FieldID-Konstante für das IVBelegePosChargenHistorieItem-Feld BestandsID
		/// </summary>
		public const string BestandsIDFieldID					= "BestandsID";
		/// <summary>
		/// FieldID-Konstante für das IVBelegePosChargenHistorieItem-Feld IVBestandsID
		/// </summary>
		public const string IVBestandsIDFieldID					= "IVBestandsID";
		/// <summary>
		/// FieldID-Konstante für das IVBelegePosChargenHistorieItem-Feld Gezaehlt
		/// </summary>
		public const string GezaehltFieldID						= "Gezaehlt";
		/// <summary>
		/// FieldID-Konstante für das IVBelegePosChargenHistorieItem-Feld Lagerbestand
		/// </summary>
		public const string LagerbestandFieldID					= "Lagerbestand";
		/// <summary>
		/// FieldID-Konstante für das IVBelegePosChargenHistorieItem-Feld Timestamp
		/// </summary>
		public const string TimestampFieldID					= "Timestamp";
		#endregion

		#region Public construtors

		/// <summary>
		/// Initializes a new instance of the <see cref="IVBelegePosChargenHistorieItem"/> class.
		/// </summary>
		public IVBelegePosChargenHistorieItem() 
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="IVBelegePosChargenHistorieItem"/> class.
		/// </summary>
		/// <param name="zaehllisteID">Wert für das ZaehllisteID neue Entity.</param>
		/// <param name="position">Wert für das Position neue Entity.</param>
		/// <param name="mandant">Wert für das Mandant neue Entity.</param>
		/// <param name="charge">Wert für das Charge neue Entity.</param>
		/// <param name="bestandsID">Wert für das BestandsID neue Entity.</param>
		/// <param name="iVBestandsID">Wert für das IVBestandsID neue Entity.</param>
		public IVBelegePosChargenHistorieItem(System.Int32 zaehllisteID, System.Int32 position, System.Int16 mandant, System.String charge, System.Int32 bestandsID, System.Int32 iVBestandsID) 
		{
			// All six values together form the key, so one count line can hold several rows, one
			// per batch and stock entry pair.
			this.ZaehllisteID = zaehllisteID;
			this.Position = position;
			this.Mandant = mandant;
			this.Charge = charge;
			this.BestandsID = bestandsID;
			this.IVBestandsID = iVBestandsID;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="IVBelegePosChargenHistorieItem"/> class.
		/// </summary>
		/// <param name="source">Die zu clonende Entity.</param>
		public IVBelegePosChargenHistorieItem(IVBelegePosChargenHistorieItem source) 
		{
			// Clone keeps all six key parts, so the copy refers to the same archived batch row.
			this.Clone(source);
		}
		#endregion

		#region Public properties

		/// <summary>
		/// Eigenschaft für Feld der IVBelegePosChargenHistorie-Tabelle für ZaehllisteID
		/// </summary>
		public System.Int32 ZaehllisteID 
		{
			get { return this.GetInt32(ZaehllisteIDFieldID); }
			set { this[ZaehllisteIDFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegePosChargenHistorie-Tabelle für Position
		/// </summary>
		public System.Int32 Position 
		{
			get { return this.GetInt32(PositionFieldID); }
			set { this[PositionFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegePosChargenHistorie-Tabelle für Mandant
		/// </summary>
		public System.Int16 Mandant 
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegePosChargenHistorie-Tabelle für Charge
		/// </summary>
		public System.String Charge 
		{
			// Charge goes through GetString, not GetNullableString, and has no separate Value
			// property because it is part of the key.
			get { return this.GetString(ChargeFieldID); }
			set { this[ChargeFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegePosChargenHistorie-Tabelle für BestandsID
		/// </summary>
		public System.Int32 BestandsID 
		{
			get { return this.GetInt32(BestandsIDFieldID); }
			set { this[BestandsIDFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegePosChargenHistorie-Tabelle für IVBestandsID
		/// </summary>
		public System.Int32 IVBestandsID 
		{
			get { return this.GetInt32(IVBestandsIDFieldID); }
			set { this[IVBestandsIDFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegePosChargenHistorie-Tabelle für Gezaehlt
		/// </summary>
		public System.Nullable<System.Decimal> Gezaehlt 
		{
			// Null means no counted quantity was recorded for this batch; GezaehltValue reads the
			// same field as a plain decimal.
			get { return this.GetNullableDecimal(GezaehltFieldID); }
			set { this[GezaehltFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegePosChargenHistorie-Tabelle für Gezaehlt
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public System.Decimal GezaehltValue 
		{
			get { return this.GetDecimal(GezaehltFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegePosChargenHistorie-Tabelle für Lagerbestand
		/// </summary>
		public System.Nullable<System.Decimal> Lagerbestand 
		{
			// Stock level as held for this batch row; like Gezaehlt it may be null.
			get { return this.GetNullableDecimal(LagerbestandFieldID); }
			set { this[LagerbestandFieldID] = value; }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegePosChargenHistorie-Tabelle für Lagerbestand
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public System.Decimal LagerbestandValue 
		{
			get { return this.GetDecimal(LagerbestandFieldID); }
		}

		/// <summary>
		/// Eigenschaft für Feld der IVBelegePosChargenHistorie-Tabelle für Timestamp
		/// </summary>
		[System.ComponentModel.Browsable(false), HiddenForDataBinding]
		public byte[] Timestamp 
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Gets type of entity.
		/// </summary>
		/// <value>The type of entity.</value>
		public override System.Type EntityType 
		{
			get { return typeof(IVBelegePosChargenHistorieItem); }
		}
		#endregion

		#region Public static methods

		/// <summary>
		/// Erstellt eine neue Instanz von IVBelegePosChargenHistorieItem.
		/// </summary>
		public static IVBelegePosChargenHistorieItem Create(IEntityAdapter adapter, System.Int32 zaehllisteID, System.Int32 position, System.Int16 mandant, System.String charge, System.Int32 bestandsID, System.Int32 iVBestandsID) 
		{
			// Creates the key in memory only; the row is written once it is saved through the
			// attached adapter.
			return new IVBelegePosChargenHistorieItem(zaehllisteID, position, mandant, charge, bestandsID, iVBestandsID)
			{
				Adapter = adapter
			};
		}

		/// <summary>
		/// Erstellt eine neue Instanz der Klasse <see cref="IVBelegePosChargenHistorieItem"/> und befüllt diese anhand der angegebenen Schlüsselwerte.</summary>
		/// <returns>
		/// Returns the instance of item
		/// </returns>
		public static IVBelegePosChargenHistorieItem Fetch(IEntityAdapter adapter, System.Int32 zaehllisteID, System.Int32 position, System.Int16 mandant, System.String charge, System.Int32 bestandsID, System.Int32 iVBestandsID) 
		{			
			return Fetch(adapter, zaehllisteID, position, mandant, charge, bestandsID, iVBestandsID, false);
		}
		
		/// <summary>
		/// Erstellt eine neue Instanz der Klasse <see cref="IVBelegePosChargenHistorieItem"/> und befüllt diese anhand der angegebenen Schlüsselwerte.</summary>
		/// <param name="adapter">Die Datenbankverbindung</param>
		/// <param name="zaehllisteID">First Part of Primary-Key</param>
		/// <param name="position">Second Part of Primary-Key</param>
		/// <param name="mandant">Third Part of Primary-Key</param>
		/// <param name="charge">Fourth Part of Primary-Key</param>
		/// <param name="bestandsID">Fifth Part of Primary-Key</param>
		/// <param name="iVBestandsID">Sixth Part of Primary-Key</param>
		/// <param name="uncommittedSnapshot">include uncommitted data</param>
		/// <returns>return the instance of IVBelegePosChargenHistorieItem</returns>
		public static IVBelegePosChargenHistorieItem Fetch(IEntityAdapter adapter, System.Int32 zaehllisteID, System.Int32 position, System.Int16 mandant, System.String charge, System.Int32 bestandsID, System.Int32 iVBestandsID, bool uncommittedSnapshot) 
		{
			var queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			queryParameters.AddClauseParameter(ZaehllisteIDFieldID, zaehllisteID);
			queryParameters.AddClauseParameter(PositionFieldID, position);
			queryParameters.AddClauseParameter(MandantFieldID, mandant);
			// Charge is matched as given; the row is found only when the supplied string matches
			// the stored key value.
			queryParameters.AddClauseParameter(ChargeFieldID, charge);
			queryParameters.AddClauseParameter(BestandsIDFieldID, bestandsID);
			queryParameters.AddClauseParameter(IVBestandsIDFieldID, iVBestandsID);
			// With all six key parts set, at most one row can match.
			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Erstellt eine neue Instanz der Klasse <see cref="IVBelegePosChargenHistorieItem"/> und befüllt diese anhand der angegebenen Schlüsselwerte.</summary>
		/// <param name="adapter">Die Datenbankverbindung</param>
		/// <param name="parameters">QueryParameter</param>
		/// <returns>return the instance of IVBelegePosChargenHistorieItem</returns>
		public static IVBelegePosChargenHistorieItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			return adapter.Fetch <IVBelegePosChargenHistorieItem>(parameters);
		}
		
		/// <summary>
		/// Löscht eine Instanz von IVBelegePosChargenHistorieItem anhand der übergebenen Parameter aus der Datenbank.
		/// </summary>
		/// <param name="adapter">Verbindung zur Datenbank.</param>
		/// <param name="zaehllisteID">ZaehllisteID der Position.</param>
		/// <param name="position">Position des PosCharge</param>
		/// <param name="mandant">Mandant der Position</param>
		/// <param name="charge">Charge der Position</param>
		/// <param name="bestandsID">BestandsID der Position</param>
		/// <param name="iVBestandsID">IVBestandsID der Position</param>
		public static bool Delete(IEntityAdapter adapter, System.Int32 zaehllisteID, System.Int32 position, System.Int16 mandant, System.String charge, System.Int32 bestandsID, System.Int32 iVBestandsID) 
		{
			// Only key fields are set; TryDelete needs no loaded row, and a false result means the
			// delete did not succeed.
			IVBelegePosChargenHistorieItem item = new IVBelegePosChargenHistorieItem(zaehllisteID, position, mandant, charge, bestandsID, iVBestandsID);
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion

		#region Protected Methods
		/// <summary>
		/// Updates the constrained data.
		/// </summary>
		/// <param name="childEntity">The child entity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{

		}
		#endregion

	 }

	 [System.Serializable]
	 public class IVBelegePosChargenHistorieSet : EntitySet<IVBelegePosChargenHistorieItem>
	 {		
		#region Public construtors

		/// <summary>
		/// Initializes a new instance of the <see cref="IVBelegePosChargenHistorieSet"/> class.
		/// </summary>
		public IVBelegePosChargenHistorieSet() { }

		#endregion

		#region Public properties

		/// <summary>
		/// Gets type of entity.
		/// </summary>
		/// <value>The type of entity.</value>
		public override System.Type EntityType 
		{
			// Tells the adapter to fill this set with IVBelegePosChargenHistorieItem rows.
			get { return typeof(IVBelegePosChargenHistorieItem); }
		}
		#endregion

		#region Public static methods

		/// <summary>
		///  Erstellt eine neue Instanz der Klasse <see cref="IVBelegePosChargenHistorieSet"/> und befüllt diese anhand der angegebenen Schlüsselwerte.</summary>
		/// <returns>
		/// Returns the instance of set
		/// </returns>
		public static IVBelegePosChargenHistorieSet Fetch(IEntityAdapter adapter, System.Int16 mandant) 
		{			
			return Fetch (adapter, mandant, false);
		}

		/// <summary>
		///  Erstellt eine neue Instanz der Klasse <see cref="IVBelegePosChargenHistorieSet"/> und befüllt diese anhand der angegebenen Schlüsselwerte.</summary>
		/// <param name="adapter">Die Datenbankverbindung</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="uncommittedSnapshot">include uncommitted data</param>
		/// <returns>Returns the instance of set</returns>
		public static IVBelegePosChargenHistorieSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot) 
		{
			var queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only Mandant is filtered, so every archived batch row of the client is loaded,
			// across all count lists; narrow the query through the QueryParameterList overload
			// where that set would be too large.
			queryParameters.AddClauseParameter(IVBelegePosChargenHistorieItem.MandantFieldID, mandant);
			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Erstellt eine neue Instanz der Klasse <see cref="IVBelegePosChargenHistorieSet"/> und befüllt diese anhand der angegebenen Schlüsselwerte.</summary>
		/// <param name="adapter">Die Datenbankverbindung</param>
		/// <param name="parameters">QueryParameter</param>
		/// <returns>Returns the instance of set</returns>
		 public static IVBelegePosChargenHistorieSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			return adapter.Fetch <IVBelegePosChargenHistorieSet>(parameters);
		}
		#endregion

		#region FindItem

		#region FindItem(zaehllisteID, position, mandant, charge, bestandsID, iVBestandsID)
		/// <summary>
		/// Searches in current Set for item with passed Key-Values.
		/// </summary>
		public IVBelegePosChargenHistorieItem FindItem(System.Int32 zaehllisteID, System.Int32 position, System.Int16 mandant, System.String charge, System.Int32 bestandsID, System.Int32 iVBestandsID)
		{		
			// Searches only the rows already in memory; returns null if no loaded row matches all
			// six key values.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(IVBelegePosChargenHistorieItem.ZaehllisteIDFieldID, zaehllisteID);
			predicates.AddEquals(IVBelegePosChargenHistorieItem.PositionFieldID, position);
			predicates.AddEquals(IVBelegePosChargenHistorieItem.MandantFieldID, mandant);
			// Charge is compared as a string, so it must match the loaded key value exactly.
			predicates.AddEquals(IVBelegePosChargenHistorieItem.ChargeFieldID, charge);
			predicates.AddEquals(IVBelegePosChargenHistorieItem.BestandsIDFieldID, bestandsID);
			predicates.AddEquals(IVBelegePosChargenHistorieItem.IVBestandsIDFieldID, iVBestandsID);
			return this.FindFirst(predicates);
		}
		#endregion


		#endregion
	 }
}
