namespace Renlarex.OfficeLine.Data.Entities.Main
{
   using System;
   using System.ComponentModel;
   using Renlarex.OfficeLine.Data;
   
using Renlarex.OfficeLine.Data.Entities.Main;
   
   #region BuchungserfassungAbschlussItem
   /// <summary>
   /// Typsicherer Container für Datensätze von Tabelle 'BuchungserfassungAbschluss'.
   /// </summary>
   [Serializable()]
   public class BuchungserfassungAbschlussItem : EntityItem
   {
      #region Feldbezeichnungen
      /// <summary>Feld-ID für Feld 'ID' </summary>
      public const string IDFieldID = "ID";

      /// <summary>Feld-ID für Feld 'Mandant' </summary>
      public const string MandantFieldID = "Mandant";

      /// <summary>Feld-ID für Feld 'Journal' </summary>
      public const string JournalFieldID = "Journal";

      /// <summary>Feld-ID für Feld 'Periodik' </summary>
      public const string PeriodikFieldID = "Periodik";

      /// <summary>Feld-ID für Feld 'Beginn' </summary>
      public const string BeginnFieldID = "Beginn";

      /// <summary>Feld-ID für Feld 'Ende' </summary>
      public const string EndeFieldID = "Ende";

      /// <summary>Feld-ID für Feld 'Buchungsbetrag' </summary>
      public const string BuchungsbetragFieldID = "Buchungsbetrag";

      /// <summary>Feld-ID für Feld 'Betrag' </summary>
      public const string BetragFieldID = "Betrag";

      /// <summary>Feld-ID für Feld 'Belegnummer' </summary>
      public const string BelegnummerFieldID = "Belegnummer";

      /// <summary>Feld-ID für Feld 'AkzSoll' </summary>
      public const string AkzSollFieldID = "AkzSoll";

      /// <summary>Feld-ID für Feld 'AkzHaben' </summary>
      public const string AkzHabenFieldID = "AkzHaben";

      /// <summary>Feld-ID für Feld 'Belegdatum' </summary>
      public const string BelegdatumFieldID = "Belegdatum";

      /// <summary>Feld-ID für Feld 'Bilanzposition' </summary>
      public const string BilanzpositionFieldID = "Bilanzposition";

      /// <summary>Feld-ID für Feld 'Memo' </summary>
      public const string MemoFieldID = "Memo";

      /// <summary>Feld-ID für Feld 'Gruppe' </summary>
      public const string GruppeFieldID = "Gruppe";

      /// <summary>Feld-ID für Feld 'Timestamp' </summary>
      public const string TimestampFieldID = "Timestamp";
      #endregion
         
      #region Public Constructors
      /// <summary>
      /// Initialisiert eine neue Instanz der BuchungserfassungAbschlussItem-Klasse.
      /// </summary>
      public BuchungserfassungAbschlussItem() {}
            
      /// <summary>
      /// Initialisiert eine neue Instanz der BuchungserfassungAbschlussItem-Klasse unter Verwendung
      /// der angegebenen Werte.
      /// </summary>
      public BuchungserfassungAbschlussItem(int iD, short mandant
            )
      {
         // ID and Mandant together form the key. The same ID may occur under different clients.
         ID = iD;
         // Mandant scopes the record to one client.
         Mandant = mandant;
      }
            
      /// <summary>
      /// Initialisiert eine neue Instanz der BuchungserfassungAbschlussItem-Klasse mit den angegebenen Daten.
      /// </summary>
      public BuchungserfassungAbschlussItem(BuchungserfassungAbschlussItem source)
      {
         // Copies every field from the source, including its ID. The reset below stops the copy
         // from keeping the source's key, so saving it produces a new row.
         base.Clone(source);
         //Populate AutoIdentity with default value (Required for AutoIdentity columns only)
         ID = 0;
      }
      #endregion

      #region Properties
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'ID' ( Anzahl:11, MySql-Datentyp: int, .Net-Datentyp: Int32 ).
      /// <para>Dieses Feld ist Bestandteil des Primärschlüssels dieser Tabelle</para>
      /// </summary>
      public int ID
      {
         // Key part read as a plain Int32. After the copy constructor runs it is 0.
         get {return GetInt32(IDFieldID);}
         set {base[IDFieldID] = value;}
      }
                        
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Mandant' ( Anzahl:5, MySql-Datentyp: smallint, .Net-Datentyp: Int16 ).
      /// <para>Dieses Feld ist Bestandteil des Primärschlüssels dieser Tabelle</para>
      /// </summary>
      public short Mandant
      {
         // Client key part. The set fetch filters on this field alone.
         get {return GetInt16(MandantFieldID);}
         set {base[MandantFieldID] = value;}
      }
                        
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Journal' ( Anzahl:5, MySql-Datentyp: smallint, .Net-Datentyp: Int16 ).
      /// </summary>
      public short Journal
      {
         // Plain Int16, with no nullable variant.
         get {return GetInt16(JournalFieldID);}
         set {base[JournalFieldID] = value;}
      }
                        
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Periodik' ( Anzahl:5, MySql-Datentyp: smallint, .Net-Datentyp: Int16 ).
      /// </summary>
      public short Periodik
      {
         // Plain Int16, with no nullable variant.
         get {return GetInt16(PeriodikFieldID);}
         set {base[PeriodikFieldID] = value;}
      }
                        
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Beginn' ( Anzahl:11, MySql-Datentyp: int, .Net-Datentyp: Int32 ).
      /// </summary>
      public int Beginn
      {
         // Plain Int32. Unlike Ende, this field has no nullable form.
         get {return GetInt32(BeginnFieldID);}
         set {base[BeginnFieldID] = value;}
      }
                        
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Ende' ( Anzahl:10, MySql-Datentyp: int, .Net-Datentyp: Nullable&lt;Int32&gt; ).
      /// </summary>
      public System.Nullable<Int32> Ende
      {
         // Null means no end is stored. EndeValue gives a plain Int32 of the same field.
         get {return GetNullableInt32(EndeFieldID);}
         set {base[EndeFieldID] = value;}
      }
      
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Ende' ( Anzahl:10, MySql-Datentyp: int, .Net-Datentyp: Int32 ).
      /// </summary>
      [HiddenForDataBinding()]
      [System.ComponentModel.Browsable(false)]
      public Int32 EndeValue
      {
         // Read-only Int32 view of Ende, hidden from binding.
         get { return GetInt32(EndeFieldID);}
      }            
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Buchungsbetrag' ( Anzahl:5, MySql-Datentyp: smallint, .Net-Datentyp: Int16 ).
      /// </summary>
      public short Buchungsbetrag
      {
         // Despite its name, this field is a plain Int16, not a decimal amount. The decimal amount
         // lives in Betrag.
         get {return GetInt16(BuchungsbetragFieldID);}
         set {base[BuchungsbetragFieldID] = value;}
      }
                        
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Betrag' ( Anzahl:19, MySql-Datentyp: decimal, .Net-Datentyp: Nullable&lt;Decimal&gt; ).
      /// </summary>
      public System.Nullable<decimal> Betrag
      {
         // Null means no amount is stored. BetragValue gives the plain decimal.
         get {return GetNullableDecimal(BetragFieldID);}
         set {base[BetragFieldID] = value;}
      }
      
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Betrag' ( Anzahl:19, MySql-Datentyp: decimal, .Net-Datentyp: Decimal ).
      /// </summary>
      [HiddenForDataBinding()]
      [System.ComponentModel.Browsable(false)]
      public decimal BetragValue
      {
         // Read-only decimal view of Betrag, hidden from binding.
         get { return GetDecimal(BetragFieldID);}
      }            
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Belegnummer' ( Anzahl:30, MySql-Datentyp: varchar, .Net-Datentyp: Nullable&lt;String&gt; ).
      /// </summary>
      public string Belegnummer
      {
         // May return null.
         get {return GetNullableString(BelegnummerFieldID);}
         set {base[BelegnummerFieldID] = value;}
      }
      
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Belegnummer' ( Anzahl:30, MySql-Datentyp: varchar, .Net-Datentyp: String ).
      /// </summary>
      [HiddenForDataBinding()]
      [System.ComponentModel.Browsable(false)]
      public string BelegnummerValue
      {
         // Read-only plain-string view of Belegnummer, hidden from binding.
         get { return GetString(BelegnummerFieldID);}
      }            
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'AkzSoll' ( Anzahl:20, MySql-Datentyp: varchar, .Net-Datentyp: Nullable&lt;String&gt; ).
      /// </summary>
      public string AkzSoll
      {
         // May return null.
         get {return GetNullableString(AkzSollFieldID);}
         set {base[AkzSollFieldID] = value;}
      }
      
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'AkzSoll' ( Anzahl:20, MySql-Datentyp: varchar, .Net-Datentyp: String ).
      /// </summary>
      [HiddenForDataBinding()]
      [System.ComponentModel.Browsable(false)]
      public string AkzSollValue
      {
         // Read-only plain-string view of AkzSoll, hidden from binding.
         get { return GetString(AkzSollFieldID);}
      }            
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'AkzHaben' ( Anzahl:20, MySql-Datentyp: varchar, .Net-Datentyp: Nullable&lt;String&gt; ).
      /// </summary>
      public string AkzHaben
      {
         // May return null.
         get {return GetNullableString(AkzHabenFieldID);}
         set {base[AkzHabenFieldID] = value;}
      }
      
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'AkzHaben' ( Anzahl:20, MySql-Datentyp: varchar, .Net-Datentyp: String ).
      /// </summary>
      [HiddenForDataBinding()]
      [System.ComponentModel.Browsable(false)]
      public string AkzHabenValue
      {
         // Read-only plain-string view of AkzHaben, hidden from binding.
         get { return GetString(AkzHabenFieldID);}
      }            
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Belegdatum' ( Anzahl:3, MySql-Datentyp: tinyint, .Net-Datentyp: Boolean ).
      /// </summary>
      public bool Belegdatum
      {
         // A flag despite its name. Any nonzero stored value reads as true.
         get { return Convert.ToBoolean(GetInt16(BelegdatumFieldID)); }
         // True is written as -1 and false as 0, matching the other flag fields.
         set { if (value) base[BelegdatumFieldID] = (short)(-1); else base[BelegdatumFieldID] = (short)0; }
      }
                        
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Bilanzposition' ( Anzahl:10, MySql-Datentyp: int, .Net-Datentyp: Int32 ).
      /// </summary>
      public int Bilanzposition
      {
         // Plain Int32, with no nullable variant.
         get {return GetInt32(BilanzpositionFieldID);}
         set {base[BilanzpositionFieldID] = value;}
      }
                        
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Memo' ( Anzahl:30, MySql-Datentyp: varchar, .Net-Datentyp: Nullable&lt;String&gt; ).
      /// </summary>
      public string Memo
      {
         // May return null.
         get {return GetNullableString(MemoFieldID);}
         set {base[MemoFieldID] = value;}
      }
      
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Memo' ( Anzahl:30, MySql-Datentyp: varchar, .Net-Datentyp: String ).
      /// </summary>
      [HiddenForDataBinding()]
      [System.ComponentModel.Browsable(false)]
      public string MemoValue
      {
         // Read-only plain-string view of Memo, hidden from binding.
         get { return GetString(MemoFieldID);}
      }            
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Gruppe' ( Anzahl:5, MySql-Datentyp: smallint, .Net-Datentyp: Int16 ).
      /// </summary>
      public short Gruppe
      {
         // Plain Int16.
         get {return GetInt16(GruppeFieldID);}
         set {base[GruppeFieldID] = value;}
      }
                        
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Timestamp' ( Anzahl:1, MySql-Datentyp: timestamp, .Net-Datentyp: Byte[] ).
      /// </summary>
      [HiddenForDataBinding()]
      [System.ComponentModel.Browsable(false)]
      public System.Byte[] Timestamp
      {
         // Row version bytes, hidden from binding.
         get {return GetBytes(TimestampFieldID);}
         set {base[TimestampFieldID] = value;}
      }            
      /// <inheritdoc />
      public override Type EntityType { get { return typeof(BuchungserfassungAbschlussItem); } }
         
      #endregion
      
      #region Public Methods
      /// <summary>
      /// Erstellt ein neues BuchungserfassungAbschlussItem-Entity innerhalb dem angegebenen Adapter.
      /// </summary>
      /// <param name="adapter">Der Adapter an den der Datensatz gebunden wird.</param>
      /// <param name="iD">Der Datenbankwert des komplexen Schlüsselfelds.</param>
      /// <param name="mandant">Der Datenbankwert des komplexen Schlüsselfelds.</param>
      public static BuchungserfassungAbschlussItem Create(IEntityAdapter adapter, System.Int32 iD, System.Int16 mandant)
      {
         // Bound to the adapter but not stored. The ID passed in is placed in the key field as
         // given.
         return new BuchungserfassungAbschlussItem(iD,mandant){Adapter = adapter};
      }

      /// <summary>
      /// Ruft ein BuchungserfassungAbschlussItem-Entity mittels der Schlüsselfelder ab.
      /// </summary>
      /// <param name="adapter">Der Adapter an den der Datensatz gebunden wird.</param>
      /// <param name="iD">Der Datenbankwert des komplexen Schlüsselfelds.</param>
      /// <param name="mandant">Der Datenbankwert des komplexen Schlüsselfelds.</param>
      public static BuchungserfassungAbschlussItem Fetch(IEntityAdapter adapter, System.Int32 iD, System.Int16 mandant)
      {
         // Reads with the snapshot.
         return Fetch(adapter,iD,mandant,false);
      }

      /// <summary>
      /// Ruft ein BuchungserfassungAbschlussItem-Entity mittels der Schlüsselfelder ab.
      /// </summary>
      /// <param name="adapter">Der Adapter an den der Datensatz gebunden wird.</param>
      /// <param name="iD">Der Datenbankwert des komplexen Schlüsselfelds.</param>
      /// <param name="mandant">Der Datenbankwert des komplexen Schlüsselfelds.</param>
      /// <param name="uncommittedSnapshot">Lesevorgänge erfolgen ohne den Data-Snapshot ( Selekt enthält WITH (NOLOCK) Option )</param>
      public static BuchungserfassungAbschlussItem Fetch(IEntityAdapter adapter, System.Int32 iD, System.Int16 mandant, bool uncommittedSnapshot)
      {
         QueryParameterList parameters = new QueryParameterList();
         parameters.UncommittedSnapshot = uncommittedSnapshot;
         // Both key parts are required. An ID alone may match rows of several clients.
         parameters.AddClauseParameter(IDFieldID,iD);
         parameters.AddClauseParameter(MandantFieldID,mandant);
         // Delegates to the general parameter overload.
         return Fetch ( adapter, parameters);
      }

      /// <summary>
      /// Ruft ein BuchungserfassungAbschlussItem-Entity ab.
      /// </summary>
      /// <param name="adapter">Der Adapter an den der Datensatz gebunden wird.</param>
      /// <param name="parameters">Die zu nutzenden Parameter werden durch dieses QueryParameterList-Objekt spezifiziert.</param>
      public static BuchungserfassungAbschlussItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
      {  
         // The outcome when nothing matches is decided by the adapter.
         return  adapter.Fetch<BuchungserfassungAbschlussItem>(parameters);
      }


      /// <summary>
      /// Löscht das BuchungserfassungAbschlussItem-Entity mit den angegebenen Werten.
      /// </summary>
      public static bool Delete(IEntityAdapter adapter, System.Int32 iD, System.Int16 mandant )
      {
         // Both key parts are needed, so only the row of the given client is targeted.
         BuchungserfassungAbschlussItem entity = new BuchungserfassungAbschlussItem(iD,mandant);
         // Reports failure as false instead of throwing.
         return adapter.TryDelete(entity).IsSucceeded;
      }

      #endregion                                             

      #region Internal Methods
   
      /// <inheritdoc />
      protected override void UpdateConstrainedData(IEntityItem childEntity)
      {
      }
      #endregion              
   }
   #endregion
}
