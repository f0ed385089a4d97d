namespace Renlarex.OfficeLine.Data.Entities.Main
{
   using System;
   using System.ComponentModel;
   using Renlarex.OfficeLine.Data;
   
using Renlarex.OfficeLine.Data.Entities.Main;
   
   #region BankverbindungsimportItem
   /// <summary>
   /// Typsicherer Container für Datensätze von Tabelle 'Bankverbindungsimport'.
   /// </summary>
   [Serializable()]
   public class BankverbindungsimportItem : EntityItem
   {
      #region Feldbezeichnungen
      /// <summary>Feld-ID für Feld 'Importdefinition' </summary>
      public const string ImportdefinitionFieldID = "Importdefinition";

      /// <summary>Feld-ID für Feld 'Spaltentitel' </summary>
      public const string SpaltentitelFieldID = "Spaltentitel";

      /// <summary>Feld-ID für Feld 'Spaltentrennzeichen' </summary>
      public const string SpaltentrennzeichenFieldID = "Spaltentrennzeichen";

      /// <summary>Feld-ID für Feld 'Textbegrenzungszeichen' </summary>
      public const string TextbegrenzungszeichenFieldID = "Textbegrenzungszeichen";

      /// <summary>Feld-ID für Feld 'Dezimaltrennzeichen' </summary>
      public const string DezimaltrennzeichenFieldID = "Dezimaltrennzeichen";

      /// <summary>Feld-ID für Feld 'Format' </summary>
      public const string FormatFieldID = "Format";

      /// <summary>Feld-ID für Feld 'Oem2Ansi' </summary>
      public const string Oem2AnsiFieldID = "Oem2Ansi";

      /// <summary>Feld-ID für Feld 'Timestamp' </summary>
      public const string TimestampFieldID = "Timestamp";
      #endregion
         
      #region Public Constructors
      /// <summary>
      /// Initialisiert eine neue Instanz der BankverbindungsimportItem-Klasse.
      /// </summary>
      public BankverbindungsimportItem() {}
            
      /// <summary>
      /// Initialisiert eine neue Instanz der BankverbindungsimportItem-Klasse unter Verwendung
      /// der angegebenen Werte.
      /// </summary>
      public BankverbindungsimportItem(string importdefinition
            )
      {
         // Only the key is set here. Every other field stays unset until it is assigned or loaded,
         // so a record built this way carries nothing but its key.
         Importdefinition = importdefinition;
      }
            
      /// <summary>
      /// Initialisiert eine neue Instanz der BankverbindungsimportItem-Klasse mit den angegebenen Daten.
      /// </summary>
      public BankverbindungsimportItem(BankverbindungsimportItem source)
      {
         // Takes over the field values of the source record. The key is copied too, so the copy
         // points at the same import definition as the source.
         base.Clone(source);
      }
      #endregion

      #region Properties
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Importdefinition' ( Anzahl:20, MySql-Datentyp: varchar, .Net-Datentyp: String ).
      /// <para>Gibt die Importdefinition an (Format, Trennzeichen, Spaltenformate).</para>
      /// <para>Dieses Feld ist Bestandteil des Primärschlüssels dieser Tabelle</para>
      /// </summary>
      public string Importdefinition
      {
         // The key getter reads through GetString, not the nullable variant. Callers therefore get
         // a plain string and never a separate null marker for a missing value.
         get {return (System.String)   GetString(ImportdefinitionFieldID);}
         set {base[ImportdefinitionFieldID] = value;}
      }
                        
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Spaltentitel' ( Anzahl:3, MySql-Datentyp: tinyint, .Net-Datentyp: Boolean ).
      /// <para>Gibt an, ob die erste Zeile in der Datei Spaltentitel enthält.</para>
      /// </summary>
      public bool Spaltentitel
      {
         // Convert.ToBoolean treats any nonzero stored value as true. A row holding 1 reads as
         // true just like one holding -1.
         get { return Convert.ToBoolean(GetInt16(SpaltentitelFieldID)); }
         // True is written as -1 and false as 0. Keep this encoding, because other readers of the
         // column may compare against -1 instead of testing for nonzero.
         set { if (value) base[SpaltentitelFieldID] = (short)(-1); else base[SpaltentitelFieldID] = (short)0; }
      }
                        
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Spaltentrennzeichen' ( Anzahl:10, MySql-Datentyp: int, .Net-Datentyp: Nullable&lt;Int32&gt; ).
      /// <para>Gibt das ASCII-Zeichen des Trennzeichens an.</para>
      /// </summary>
      public System.Nullable<Int32> Spaltentrennzeichen
      {
         // Returns null when the column holds no value. Use SpaltentrennzeichenValue only where a
         // plain Int32 is required.
         get {return GetNullableInt32(SpaltentrennzeichenFieldID);}
         set {base[SpaltentrennzeichenFieldID] = value;}
      }
      
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Spaltentrennzeichen' ( Anzahl:10, MySql-Datentyp: int, .Net-Datentyp: Int32 ).
      /// <para>Gibt das ASCII-Zeichen des Trennzeichens an.</para>
      /// </summary>
      [HiddenForDataBinding()]
      [System.ComponentModel.Browsable(false)]
      public Int32 SpaltentrennzeichenValue
      {
         // Read-only counterpart for callers that need a non-nullable Int32. It is hidden from
         // data binding and property grids, so bound controls show only the nullable property.
         get { return GetInt32(SpaltentrennzeichenFieldID);}
      }            
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Textbegrenzungszeichen' ( Anzahl:1, MySql-Datentyp: char, .Net-Datentyp: String ).
      /// </summary>
      public string Textbegrenzungszeichen
      {
         // May return null. The Value variant below reads the same field through GetString
         // instead.
         get {return GetNullableString(TextbegrenzungszeichenFieldID);}
         set {base[TextbegrenzungszeichenFieldID] = value;}
      }
      
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Textbegrenzungszeichen' ( Anzahl:1, MySql-Datentyp: char, .Net-Datentyp: String ).
      /// </summary>
      [HiddenForDataBinding()]
      [System.ComponentModel.Browsable(false)]
      public string TextbegrenzungszeichenValue
      {
         // Read-only plain-string view of the same field, hidden from binding.
         get { return GetString(TextbegrenzungszeichenFieldID);}
      }            
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Dezimaltrennzeichen' ( Anzahl:1, MySql-Datentyp: char, .Net-Datentyp: String ).
      /// </summary>
      public string Dezimaltrennzeichen
      {
         // May return null when no decimal separator is stored.
         get {return GetNullableString(DezimaltrennzeichenFieldID);}
         set {base[DezimaltrennzeichenFieldID] = value;}
      }
      
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Dezimaltrennzeichen' ( Anzahl:1, MySql-Datentyp: char, .Net-Datentyp: String ).
      /// </summary>
      [HiddenForDataBinding()]
      [System.ComponentModel.Browsable(false)]
      public string DezimaltrennzeichenValue
      {
         // Read-only plain-string view of the decimal separator, hidden from binding.
         get { return GetString(DezimaltrennzeichenFieldID);}
      }            
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Format' ( Anzahl:5, MySql-Datentyp: smallint, .Net-Datentyp: Nullable&lt;Int16&gt; ).
      /// </summary>
      public System.Nullable<Int16> Format
      {
         // Null means no format is stored. FormatValue gives the Int16 form of the same field.
         get {return GetNullableInt16(FormatFieldID);}
         set {base[FormatFieldID] = value;}
      }
      
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Format' ( Anzahl:5, MySql-Datentyp: smallint, .Net-Datentyp: Int16 ).
      /// </summary>
      [HiddenForDataBinding()]
      [System.ComponentModel.Browsable(false)]
      public Int16 FormatValue
      {
         // Read-only Int16 view of Format, hidden from binding.
         get { return GetInt16(FormatFieldID);}
      }            
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Oem2Ansi' ( Anzahl:3, MySql-Datentyp: tinyint, .Net-Datentyp: Boolean ).
      /// </summary>
      public bool Oem2Ansi
      {
         // Any nonzero stored value reads as true.
         get { return Convert.ToBoolean(GetInt16(Oem2AnsiFieldID)); }
         // Uses the same -1/0 encoding as Spaltentitel.
         set { if (value) base[Oem2AnsiFieldID] = (short)(-1); else base[Oem2AnsiFieldID] = (short)0; }
      }
                  
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Timestamp' ( Anzahl:1, MySql-Datentyp: timestamp, .Net-Datentyp: Byte[] ).
      /// </summary>
      [HiddenForDataBinding()]
      [System.ComponentModel.Browsable(false)]
      public System.Byte[] Timestamp
      {
         // Row version bytes kept with the record. The property is hidden from binding so it is
         // never edited in bound UI.
         get {return GetBytes(TimestampFieldID);}
         set {base[TimestampFieldID] = value;}
      }            
      /// <inheritdoc />
      public override Type EntityType { get { return typeof(BankverbindungsimportItem); } }
            
      /// <summary>
      /// Dient zum Zugriff auf verwandte Datensätze aus der Tabelle 'BankverbindungsimportSpalten'.
      /// </summary>
      [TypeContained(typeof(BankverbindungsimportSpaltenItem))]
      public BankverbindungsimportSpaltenSet RelatedBankverbindungsimportSpalten
      {
         // The column set is cached in the item's container under a fixed name. Only the first
         // access fetches it, and later reads return that same instance.
         get {
            BankverbindungsimportSpaltenSet containedEntity = (BankverbindungsimportSpaltenSet)Container.GetChild("RelatedBankverbindungsimportSpalten");
            // Without a cached set, the columns are loaded and registered once. The name passed to
            // AddChild must match the name in GetChild, or each access would fetch again.
            if (containedEntity == null)
            {
               containedEntity = GetRelatedBankverbindungsimportSpalten();
               // Setting Parent links the set back to this definition. The link lets the parent
               // push its key into the child items.
               containedEntity.Parent = this;
               Container.AddChild("RelatedBankverbindungsimportSpalten", containedEntity);
            }
            // The returned set is the cached instance. Changes made to it stay visible on later
            // reads through this property.
            return containedEntity;
         }
      }      
      #endregion
      
      #region Public Methods
      /// <summary>
      /// Erstellt ein neues BankverbindungsimportItem-Entity innerhalb dem angegebenen Adapter.
      /// </summary>
      /// <param name="adapter">Der Adapter an den der Datensatz gebunden wird.</param>
      /// <param name="importdefinition">Der Datenbankwert des komplexen Schlüsselfelds.</param>
      public static BankverbindungsimportItem Create(IEntityAdapter adapter, System.String importdefinition)
      {
         // The new record is bound to the adapter but not stored. Storing it is left to the
         // adapter's save path.
         return new BankverbindungsimportItem(importdefinition){Adapter = adapter};
      }

      /// <summary>
      /// Ruft ein BankverbindungsimportItem-Entity mittels der Schlüsselfelder ab.
      /// </summary>
      /// <param name="adapter">Der Adapter an den der Datensatz gebunden wird.</param>
      /// <param name="importdefinition">Der Datenbankwert des komplexen Schlüsselfelds.</param>
      public static BankverbindungsimportItem Fetch(IEntityAdapter adapter, System.String importdefinition)
      {
         // Reads with the data snapshot, meaning uncommittedSnapshot is false.
         return Fetch(adapter,importdefinition,false);
      }

      /// <summary>
      /// Ruft ein BankverbindungsimportItem-Entity mittels der Schlüsselfelder ab.
      /// </summary>
      /// <param name="adapter">Der Adapter an den der Datensatz gebunden wird.</param>
      /// <param name="importdefinition">Der Datenbankwert des komplexen Schlüsselfelds.</param>
      /// <param name="uncommittedSnapshot">Lesevorgänge erfolgen ohne den Data-Snapshot ( Selekt enthält WITH (NOLOCK) Option )</param>
      public static BankverbindungsimportItem Fetch(IEntityAdapter adapter, System.String importdefinition, bool uncommittedSnapshot)
      {
         // The key becomes the only clause, so at most the one matching definition is requested.
         QueryParameterList parameters = new QueryParameterList();
         parameters.UncommittedSnapshot = uncommittedSnapshot;
         parameters.AddClauseParameter(ImportdefinitionFieldID,importdefinition);
         return Fetch ( adapter, parameters);
      }

      /// <summary>
      /// Ruft ein BankverbindungsimportItem-Entity ab.
      /// </summary>
      /// <param name="adapter">Der Adapter an den der Datensatz gebunden wird.</param>
      /// <param name="parameters">Die zu nutzenden Parameter werden durch dieses QueryParameterList-Objekt spezifiziert.</param>
      public static BankverbindungsimportItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
      {  
         // The result of a lookup that matches nothing depends on the adapter and is not decided
         // here.
         return  adapter.Fetch<BankverbindungsimportItem>(parameters);
      }


      /// <summary>
      /// Löscht das BankverbindungsimportItem-Entity mit den angegebenen Werten.
      /// </summary>
      public static bool Delete(IEntityAdapter adapter, System.String importdefinition )
      {
         // Only the key is needed, so a bare record carrying just the key is enough for the
         // delete.
         BankverbindungsimportItem entity = new BankverbindungsimportItem(importdefinition);
         // Failure is reported as false rather than an exception. Callers cannot tell "not found"
         // apart from other failures.
         return adapter.TryDelete(entity).IsSucceeded;
      }

      /// <inheritdoc />
      public BankverbindungsimportSpaltenSet GetRelatedBankverbindungsimportSpalten()
      {
         // A record in the New state has nothing stored yet. An empty set is returned without a
         // database round trip.
         if (this.State == EntityDataState.New) return new BankverbindungsimportSpaltenSet();
         // Loads only the columns whose Importdefinition equals this record's key, reading with
         // the snapshot.
         return (BankverbindungsimportSpaltenSet)BankverbindungsimportSpaltenSet.Fetch(adapter: Adapter, importdefinition: this.Importdefinition, uncommittedSnapshot:false);
      }
      #endregion   
      #region Internal Methods
   
      /// <inheritdoc />
      protected override void UpdateConstrainedData(IEntityItem childEntity)
      {
            // Copies this definition's key into a column item. The child then always carries its
            // parent's key, even if the key changed after the child was added.
            if (childEntity is BankverbindungsimportSpaltenItem)
            {
               ((BankverbindungsimportSpaltenItem)childEntity).Importdefinition = this.Importdefinition;
               // Other child types are left untouched.
               return;
            }
      }
      #endregion              
   }
   #endregion
}
