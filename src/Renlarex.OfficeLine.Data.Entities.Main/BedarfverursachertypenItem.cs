namespace Renlarex.OfficeLine.Data.Entities.Main
{
   using System;
   using System.ComponentModel;
   using Renlarex.OfficeLine.Data;
   
using Renlarex.OfficeLine.Data.Entities.Main;
   
   #region BedarfverursachertypenItem
   /// <summary>
   /// Typsicherer Container für Datensätze von Tabelle 'Bedarfverursachertypen'.
   /// </summary>
   [Serializable()]
   public class BedarfverursachertypenItem : EntityItem
   {
      #region Feldbezeichnungen
      /// <summary>Feld-ID für Feld 'VerursacherTyp' </summary>
      public const string VerursacherTypFieldID = "VerursacherTyp";

      /// <summary>Feld-ID für Feld 'Bezeichnung' </summary>
      public const string BezeichnungFieldID = "Bezeichnung";

      /// <summary>Feld-ID für Feld 'Timestamp' </summary>
      public const string TimestampFieldID = "Timestamp";
      #endregion
         
      #region Public Constructors
      /// <summary>
      /// Initialisiert eine neue Instanz der BedarfverursachertypenItem-Klasse.
      /// </summary>
      public BedarfverursachertypenItem() {}
            
      /// <summary>
      /// Initialisiert eine neue Instanz der BedarfverursachertypenItem-Klasse unter Verwendung
      /// der angegebenen Werte.
      /// </summary>
      public BedarfverursachertypenItem(short verursacherTyp
            )
      {
         // Only the key is set. The label stays unset until it is assigned.
         VerursacherTyp = verursacherTyp;
      }
            
      /// <summary>
      /// Initialisiert eine neue Instanz der BedarfverursachertypenItem-Klasse mit den angegebenen Daten.
      /// </summary>
      public BedarfverursachertypenItem(BedarfverursachertypenItem source)
      {
         // Copies every field including the key. Saving the copy unchanged targets the same key.
         base.Clone(source);
      }
      #endregion

      #region Properties
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'VerursacherTyp' ( Anzahl:5, MySql-Datentyp: smallint, .Net-Datentyp: Int16 ).
      /// <para>Dieses Feld ist Bestandteil des Primärschlüssels dieser Tabelle</para>
      /// </summary>
      public short VerursacherTyp
      {
         // Key read as a plain Int16.
         get {return GetInt16(VerursacherTypFieldID);}
         set {base[VerursacherTypFieldID] = value;}
      }
                        
      /// <summary>
      /// Dient zum Zugriff auf das Datenfeld 'Bezeichnung' ( Anzahl:30, MySql-Datentyp: varchar, .Net-Datentyp: String ).
      /// </summary>
      public string Bezeichnung
      {
         // Read through GetString, so there is no separate nullable variant for this field.
         get {return (System.String)   GetString(BezeichnungFieldID);}
         set {base[BezeichnungFieldID] = value;}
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
      public override Type EntityType { get { return typeof(BedarfverursachertypenItem); } }
         
      #endregion
      
      #region Public Methods
      /// <summary>
      /// Erstellt ein neues BedarfverursachertypenItem-Entity innerhalb dem angegebenen Adapter.
      /// </summary>
      /// <param name="adapter">Der Adapter an den der Datensatz gebunden wird.</param>
      /// <param name="verursacherTyp">Der Datenbankwert des komplexen Schlüsselfelds.</param>
      public static BedarfverursachertypenItem Create(IEntityAdapter adapter, System.Int16 verursacherTyp)
      {
         // Bound to the adapter but not yet stored.
         return new BedarfverursachertypenItem(verursacherTyp){Adapter = adapter};
      }

      /// <summary>
      /// Ruft ein BedarfverursachertypenItem-Entity mittels der Schlüsselfelder ab.
      /// </summary>
      /// <param name="adapter">Der Adapter an den der Datensatz gebunden wird.</param>
      /// <param name="verursacherTyp">Der Datenbankwert des komplexen Schlüsselfelds.</param>
      public static BedarfverursachertypenItem Fetch(IEntityAdapter adapter, System.Int16 verursacherTyp)
      {
         // Reads with the snapshot.
         return Fetch(adapter,verursacherTyp,false);
      }

      /// <summary>
      /// Ruft ein BedarfverursachertypenItem-Entity mittels der Schlüsselfelder ab.
      /// </summary>
      /// <param name="adapter">Der Adapter an den der Datensatz gebunden wird.</param>
      /// <param name="verursacherTyp">Der Datenbankwert des komplexen Schlüsselfelds.</param>
      /// <param name="uncommittedSnapshot">Lesevorgänge erfolgen ohne den Data-Snapshot ( Selekt enthält WITH (NOLOCK) Option )</param>
      public static BedarfverursachertypenItem Fetch(IEntityAdapter adapter, System.Int16 verursacherTyp, bool uncommittedSnapshot)
      {
         // The single key is the only clause.
         QueryParameterList parameters = new QueryParameterList();
         parameters.UncommittedSnapshot = uncommittedSnapshot;
         parameters.AddClauseParameter(VerursacherTypFieldID,verursacherTyp);
         // Delegates to the general parameter overload.
         return Fetch ( adapter, parameters);
      }

      /// <summary>
      /// Ruft ein BedarfverursachertypenItem-Entity ab.
      /// </summary>
      /// <param name="adapter">Der Adapter an den der Datensatz gebunden wird.</param>
      /// <param name="parameters">Die zu nutzenden Parameter werden durch dieses QueryParameterList-Objekt spezifiziert.</param>
      public static BedarfverursachertypenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
      {  
         // The outcome when nothing matches is decided by the adapter.
         return  adapter.Fetch<BedarfverursachertypenItem>(parameters);
      }


      /// <summary>
      /// Löscht das BedarfverursachertypenItem-Entity mit den angegebenen Werten.
      /// </summary>
      public static bool Delete(IEntityAdapter adapter, System.Int16 verursacherTyp )
      {
         // A record carrying only the key is enough for the delete.
         BedarfverursachertypenItem entity = new BedarfverursachertypenItem(verursacherTyp);
         // Returns false on failure instead of throwing.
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
