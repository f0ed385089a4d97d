namespace Renlarex.OfficeLine.Data.Entities.Main
{
   using System;
   using System.ComponentModel;
   using Renlarex.OfficeLine.Data;
   
using Renlarex.OfficeLine.Data.Entities.Main;
   
   #region BankverbindungsimportSpaltenItem
   /// <summary>
   /// Typsicherer Container für Datensätze von Tabelle 'BankverbindungsimportSpalten'.
   /// </summary>
   [Serializable()]
   public class BankverbindungsimportSpaltenItem : EntityItem
   {
      #region Feldbezeichnungen
      /// <summary>Feld-ID für Feld 'Importdefinition' </summary>
      public const string ImportdefinitionFieldID = "Importdefinition";

      /// <summary>Feld-ID für Feld 'Spalte' </summary>
      public const string SpalteFieldID = "Spalte";

      /// <summary>Feld-ID für Feld 'Feldname' </summary>
      public const string FeldnameFieldID = "Feldname";

      /// <summary>Feld-ID für Feld 'Bezeichnung' </summary>
      public const string BezeichnungFieldID = "Bezeichnung";

      /// <summary>Feld-ID für Feld 'Datentyp' </summary>
      public const string DatentypFieldID = "Datentyp";

      /// <summary>Feld-ID für Feld 'Laenge' </summary>
      public const string LaengeFieldID = "Laenge";

      /// <summary>Feld-ID für Feld 'Pflichtfeld' </summary>
      public const string PflichtfeldFieldID = "Pflichtfeld";

      /// <summary>Feld-ID für Feld 'Timestamp' </summary>
      public const string TimestampFieldID = "Timestamp";
      #endregion
         
      #region Public Constructors
      /// <summary>
      /// Initialisiert eine neue Instanz der BankverbindungsimportSpaltenItem-Klasse.
      /// </summary>
      public BankverbindungsimportSpaltenItem() {}
            
      /// <summary>
      /// Initialisiert eine neue Instanz der BankverbindungsimportSpaltenItem-Klasse unter Verwendung
      /// der angegebenen Werte.
      /// </summary>
      public BankverbindungsimportSpaltenItem(string importdefinition, short spalte
            )
      {
         // The two key parts, definition and column number, together identify one column entry.
         Importdefinition = importdefinition;
         // Spalte is the second key part. Two entries under the same definition must differ in
         // this value.
         Spalte = spalte;
      }
            
      /// <summary>
      /// Initialisiert eine neue Instanz der BankverbindungsimportSpaltenItem-Klasse mit den angegebenen Daten.
      /// </summary>
      public BankverbindungsimportSpaltenItem(BankverbindungsimportSpaltenItem source)
      {
         // Copies all fields including both key parts. Change a key part before saving if the copy
         // should become a separate row.
         base.Clone(source);
      }
      #endregion

      #region Properties
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Importdefinition' ( Anzahl:20, MySql-Datentyp: varchar, .Net-Datentyp: String ).
      /// <para>Dieses Feld ist Bestandteil des Primärschlüssels dieser Tabelle</para>
      /// </summary>
      public string Importdefinition
      {
         // Key part read as a plain string. The parent definition overwrites it through
         // UpdateConstrainedData.
         get {return (System.String)   GetString(ImportdefinitionFieldID);}
         set {base[ImportdefinitionFieldID] = value;}
      }
                        
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Spalte' ( Anzahl:5, MySql-Datentyp: smallint, .Net-Datentyp: Int16 ).
      /// <para>Dieses Feld ist Bestandteil des Primärschlüssels dieser Tabelle</para>
      /// </summary>
      public short Spalte
      {
         // Key part read as a plain Int16, so a missing value is not reported as null.
         get {return GetInt16(SpalteFieldID);}
         set {base[SpalteFieldID] = value;}
      }
                        
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Feldname' ( Anzahl:30, MySql-Datentyp: varchar, .Net-Datentyp: Nullable&lt;String&gt; ).
      /// </summary>
      public string Feldname
      {
         // Returns null when no field name is stored. FeldnameValue gives the plain string.
         get {return GetNullableString(FeldnameFieldID);}
         set {base[FeldnameFieldID] = value;}
      }
      
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Feldname' ( Anzahl:30, MySql-Datentyp: varchar, .Net-Datentyp: String ).
      /// </summary>
      [HiddenForDataBinding()]
      [System.ComponentModel.Browsable(false)]
      public string FeldnameValue
      {
         // Read-only plain-string view, hidden from binding.
         get { return GetString(FeldnameFieldID);}
      }            
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Bezeichnung' ( Anzahl:80, MySql-Datentyp: varchar, .Net-Datentyp: Nullable&lt;String&gt; ).
      /// </summary>
      public string Bezeichnung
      {
         // May return null when no label is stored.
         get {return GetNullableString(BezeichnungFieldID);}
         set {base[BezeichnungFieldID] = value;}
      }
      
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Bezeichnung' ( Anzahl:80, MySql-Datentyp: varchar, .Net-Datentyp: String ).
      /// </summary>
      [HiddenForDataBinding()]
      [System.ComponentModel.Browsable(false)]
      public string BezeichnungValue
      {
         // Read-only plain-string view of the label, hidden from binding.
         get { return GetString(BezeichnungFieldID);}
      }            
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Datentyp' ( Anzahl:5, MySql-Datentyp: smallint, .Net-Datentyp: Nullable&lt;Int16&gt; ).
      /// </summary>
      public System.Nullable<Int16> Datentyp
      {
         // Null means no data type is stored.
         get {return GetNullableInt16(DatentypFieldID);}
         set {base[DatentypFieldID] = value;}
      }
      
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Datentyp' ( Anzahl:5, MySql-Datentyp: smallint, .Net-Datentyp: Int16 ).
      /// </summary>
      [HiddenForDataBinding()]
      [System.ComponentModel.Browsable(false)]
      public Int16 DatentypValue
      {
         // Read-only Int16 view of Datentyp, hidden from binding.
         get { return GetInt16(DatentypFieldID);}
      }            
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Laenge' ( Anzahl:10, MySql-Datentyp: int, .Net-Datentyp: Nullable&lt;Int16&gt; ).
      /// </summary>
      public System.Nullable<Int16> Laenge
      {
         // Null means no length is stored.
         get {return GetNullableInt16(LaengeFieldID);}
         set {base[LaengeFieldID] = value;}
      }
      
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Laenge' ( Anzahl:10, MySql-Datentyp: int, .Net-Datentyp: Int16 ).
      /// </summary>
      [HiddenForDataBinding()]
      [System.ComponentModel.Browsable(false)]
      public Int16 LaengeValue
      {
         // Read-only Int16 view of Laenge, hidden from binding.
         get { return GetInt16(LaengeFieldID);}
      }            
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Pflichtfeld' ( Anzahl:3, MySql-Datentyp: tinyint, .Net-Datentyp: Boolean ).
      /// </summary>
      public bool Pflichtfeld
      {
         // Any nonzero stored value reads as true.
         get { return Convert.ToBoolean(GetInt16(PflichtfeldFieldID)); }
         // True is written as -1 and false as 0, matching the other flag fields.
         set { if (value) base[PflichtfeldFieldID] = (short)(-1); else base[PflichtfeldFieldID] = (short)0; }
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
      public override Type EntityType { get { return typeof(BankverbindungsimportSpaltenItem); } }
         
      #endregion
      
      #region Public Methods
      /// <summary>
      /// Erstellt ein neues BankverbindungsimportSpaltenItem-Entity innerhalb dem angegebenen Adapter.
      /// </summary>
      /// <param name="adapter">Der Adapter an den der Datensatz gebunden wird.</param>
      /// <param name="importdefinition">Der Datenbankwert des komplexen Schlüsselfelds.</param>
      /// <param name="spalte">Der Datenbankwert des komplexen Schlüsselfelds.</param>
      public static BankverbindungsimportSpaltenItem Create(IEntityAdapter adapter, System.String importdefinition, System.Int16 spalte)
      {
         // Bound to the adapter but not stored until it is saved.
         return new BankverbindungsimportSpaltenItem(importdefinition,spalte){Adapter = adapter};
      }

      /// <summary>
      /// Ruft ein BankverbindungsimportSpaltenItem-Entity mittels der Schlüsselfelder ab.
      /// </summary>
      /// <param name="adapter">Der Adapter an den der Datensatz gebunden wird.</param>
      /// <param name="importdefinition">Der Datenbankwert des komplexen Schlüsselfelds.</param>
      /// <param name="spalte">Der Datenbankwert des komplexen Schlüsselfelds.</param>
      public static BankverbindungsimportSpaltenItem Fetch(IEntityAdapter adapter, System.String importdefinition, System.Int16 spalte)
      {
         // Reads with the snapshot.
         return Fetch(adapter,importdefinition,spalte,false);
      }

      /// <summary>
      /// Ruft ein BankverbindungsimportSpaltenItem-Entity mittels der Schlüsselfelder ab.
      /// </summary>
      /// <param name="adapter">Der Adapter an den der Datensatz gebunden wird.</param>
      /// <param name="importdefinition">Der Datenbankwert des komplexen Schlüsselfelds.</param>
      /// <param name="spalte">Der Datenbankwert des komplexen Schlüsselfelds.</param>
      /// <param name="uncommittedSnapshot">Lesevorgänge erfolgen ohne den Data-Snapshot ( Selekt enthält WITH (NOLOCK) Option )</param>
      public static BankverbindungsimportSpaltenItem Fetch(IEntityAdapter adapter, System.String importdefinition, System.Int16 spalte, bool uncommittedSnapshot)
      {
         // Both key parts become clauses, so the lookup targets exactly one column entry.
         QueryParameterList parameters = new QueryParameterList();
         parameters.UncommittedSnapshot = uncommittedSnapshot;
         parameters.AddClauseParameter(ImportdefinitionFieldID,importdefinition);
         parameters.AddClauseParameter(SpalteFieldID,spalte);
         // Delegates to the general parameter overload.
         return Fetch ( adapter, parameters);
      }

      /// <summary>
      /// Ruft ein BankverbindungsimportSpaltenItem-Entity ab.
      /// </summary>
      /// <param name="adapter">Der Adapter an den der Datensatz gebunden wird.</param>
      /// <param name="parameters">Die zu nutzenden Parameter werden durch dieses QueryParameterList-Objekt spezifiziert.</param>
      public static BankverbindungsimportSpaltenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
      {  
         // What a lookup that finds nothing yields is decided by the adapter.
         return  adapter.Fetch<BankverbindungsimportSpaltenItem>(parameters);
      }


      /// <summary>
      /// Löscht das BankverbindungsimportSpaltenItem-Entity mit den angegebenen Werten.
      /// </summary>
      public static bool Delete(IEntityAdapter adapter, System.String importdefinition, System.Int16 spalte )
      {
         // A record carrying only the two key parts is enough to identify the row to delete.
         BankverbindungsimportSpaltenItem entity = new BankverbindungsimportSpaltenItem(importdefinition,spalte);
         // Returns false instead of throwing when the delete does not succeed.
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
