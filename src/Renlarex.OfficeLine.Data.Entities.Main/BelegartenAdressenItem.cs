namespace Renlarex.OfficeLine.Data.Entities.Main
{
   using System;
   using System.ComponentModel;
   using Renlarex.OfficeLine.Data;
   
using Renlarex.OfficeLine.Data.Entities.Main;
   
   #region BelegartenAdressenItem
   /// <summary>
   /// Typsicherer Container für Datensätze von Tabelle 'BelegartenAdressen'.
   /// </summary>
   [Serializable()]
   public class BelegartenAdressenItem : EntityItem
   {
      #region Feldbezeichnungen
      /// <summary>Feld-ID für Feld 'Kennzeichen' </summary>
      public const string KennzeichenFieldID = "Kennzeichen";

      /// <summary>Feld-ID für Feld 'Bezeichnung' </summary>
      public const string BezeichnungFieldID = "Bezeichnung";

      /// <summary>Feld-ID für Feld 'Bereich' </summary>
      public const string BereichFieldID = "Bereich";

      /// <summary>Feld-ID für Feld 'Applikation' </summary>
      public const string ApplikationFieldID = "Applikation";

      /// <summary>Feld-ID für Feld 'Timestamp' </summary>
      public const string TimestampFieldID = "Timestamp";
      #endregion
         
      #region Public Constructors
      /// <summary>
      /// Initialisiert eine neue Instanz der BelegartenAdressenItem-Klasse.
      /// </summary>
      public BelegartenAdressenItem() {}
            
      /// <summary>
      /// Initialisiert eine neue Instanz der BelegartenAdressenItem-Klasse unter Verwendung
      /// der angegebenen Werte.
      /// </summary>
      public BelegartenAdressenItem(short kennzeichen
            )
      {
         // Only the key is set.
         Kennzeichen = kennzeichen;
      }
            
      /// <summary>
      /// Initialisiert eine neue Instanz der BelegartenAdressenItem-Klasse mit den angegebenen Daten.
      /// </summary>
      public BelegartenAdressenItem(BelegartenAdressenItem source)
      {
         // Copies all fields including the key.
         base.Clone(source);
      }
      #endregion

      #region Properties
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Kennzeichen' ( Anzahl:5, MySql-Datentyp: smallint, .Net-Datentyp: Int16 ).
      /// <para>Dieses Feld ist Bestandteil des Primärschlüssels dieser Tabelle</para>
      /// </summary>
      public short Kennzeichen
      {
         // Key read as a plain Int16.
         get {return GetInt16(KennzeichenFieldID);}
         set {base[KennzeichenFieldID] = value;}
      }
                        
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Bezeichnung' ( Anzahl:50, MySql-Datentyp: varchar, .Net-Datentyp: Nullable&lt;String&gt; ).
      /// </summary>
      public string Bezeichnung
      {
         // May return null when no label is stored.
         get {return GetNullableString(BezeichnungFieldID);}
         set {base[BezeichnungFieldID] = value;}
      }
      
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Bezeichnung' ( Anzahl:50, MySql-Datentyp: varchar, .Net-Datentyp: String ).
      /// </summary>
      [HiddenForDataBinding()]
      [System.ComponentModel.Browsable(false)]
      public string BezeichnungValue
      {
         // Read-only plain-string view, hidden from binding.
         get { return GetString(BezeichnungFieldID);}
      }            
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Bereich' ( Anzahl:30, MySql-Datentyp: varchar, .Net-Datentyp: Nullable&lt;String&gt; ).
      /// </summary>
      public string Bereich
      {
         // May return null.
         get {return GetNullableString(BereichFieldID);}
         set {base[BereichFieldID] = value;}
      }
      
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Bereich' ( Anzahl:30, MySql-Datentyp: varchar, .Net-Datentyp: String ).
      /// </summary>
      [HiddenForDataBinding()]
      [System.ComponentModel.Browsable(false)]
      public string BereichValue
      {
         // Read-only plain-string view of Bereich, hidden from binding.
         get { return GetString(BereichFieldID);}
      }            
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Applikation' ( Anzahl:30, MySql-Datentyp: varchar, .Net-Datentyp: Nullable&lt;String&gt; ).
      /// </summary>
      public string Applikation
      {
         // May return null.
         get {return GetNullableString(ApplikationFieldID);}
         set {base[ApplikationFieldID] = value;}
      }
      
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Applikation' ( Anzahl:30, MySql-Datentyp: varchar, .Net-Datentyp: String ).
      /// </summary>
      [HiddenForDataBinding()]
      [System.ComponentModel.Browsable(false)]
      public string ApplikationValue
      {
         // Read-only plain-string view of Applikation, hidden from binding.
         get { return GetString(ApplikationFieldID);}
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
      public override Type EntityType { get { return typeof(BelegartenAdressenItem); } }
         
      #endregion
      
      #region Public Methods
      /// <summary>
      /// Erstellt ein neues BelegartenAdressenItem-Entity innerhalb dem angegebenen Adapter.
      /// </summary>
      /// <param name="adapter">Der Adapter an den der Datensatz gebunden wird.</param>
      /// <param name="kennzeichen">Der Datenbankwert des komplexen Schlüsselfelds.</param>
      public static BelegartenAdressenItem Create(IEntityAdapter adapter, System.Int16 kennzeichen)
      {
         // Bound to the adapter but not yet stored.
         return new BelegartenAdressenItem(kennzeichen){Adapter = adapter};
      }

      /// <summary>
      /// Ruft ein BelegartenAdressenItem-Entity mittels der Schlüsselfelder ab.
      /// </summary>
      /// <param name="adapter">Der Adapter an den der Datensatz gebunden wird.</param>
      /// <param name="kennzeichen">Der Datenbankwert des komplexen Schlüsselfelds.</param>
      public static BelegartenAdressenItem Fetch(IEntityAdapter adapter, System.Int16 kennzeichen)
      {
         // Reads with the snapshot.
         return Fetch(adapter,kennzeichen,false);
      }

      /// <summary>
      /// Ruft ein BelegartenAdressenItem-Entity mittels der Schlüsselfelder ab.
      /// </summary>
      /// <param name="adapter">Der Adapter an den der Datensatz gebunden wird.</param>
      /// <param name="kennzeichen">Der Datenbankwert des komplexen Schlüsselfelds.</param>
      /// <param name="uncommittedSnapshot">Lesevorgänge erfolgen ohne den Data-Snapshot ( Selekt enthält WITH (NOLOCK) Option )</param>
      public static BelegartenAdressenItem Fetch(IEntityAdapter adapter, System.Int16 kennzeichen, bool uncommittedSnapshot)
      {
         QueryParameterList parameters = new QueryParameterList();
         parameters.UncommittedSnapshot = uncommittedSnapshot;
         // The key is the only clause.
         parameters.AddClauseParameter(KennzeichenFieldID,kennzeichen);
         // Delegates to the general parameter overload.
         return Fetch ( adapter, parameters);
      }

      /// <summary>
      /// Ruft ein BelegartenAdressenItem-Entity ab.
      /// </summary>
      /// <param name="adapter">Der Adapter an den der Datensatz gebunden wird.</param>
      /// <param name="parameters">Die zu nutzenden Parameter werden durch dieses QueryParameterList-Objekt spezifiziert.</param>
      public static BelegartenAdressenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
      {  
         // The outcome when nothing matches is decided by the adapter.
         return  adapter.Fetch<BelegartenAdressenItem>(parameters);
      }


      /// <summary>
      /// Löscht das BelegartenAdressenItem-Entity mit den angegebenen Werten.
      /// </summary>
      public static bool Delete(IEntityAdapter adapter, System.Int16 kennzeichen )
      {
         // Only the key is needed to target the row.
         BelegartenAdressenItem entity = new BelegartenAdressenItem(kennzeichen);
         // Reports failure as false.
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
