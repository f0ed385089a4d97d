using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	///  Container in dem die SEPA-Textbausteine abgelegt werden
	/// </summary>
	[Serializable]
	public class SepatexteItem : EntityItem
	{
		/// <summary>
		///  Konstante für den Namen der Spalte: Mandant
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		///  Konstante für den Namen der Spalte: Typ
		/// </summary>
		public const string TypFieldID = "Typ";
		/// <summary>
		///  Konstante für den Namen der Spalte: Sprache
		/// </summary>
		public const string SpracheFieldID = "Sprache";
		/// <summary>
		///  Konstante für den Namen der Spalte: Ansprache
		/// </summary>
		public const string AnspracheFieldID = "Ansprache";
		/// <summary>
		///  Konstante für den Namen der Spalte: Titel
		/// </summary>
		public const string TitelFieldID = "Titel";
		/// <summary>
		///  Konstante für den Namen der Spalte: Prolog
		/// </summary>
		public const string PrologFieldID = "Prolog";
		/// <summary>
		///  Konstante für den Namen der Spalte: Epilog
		/// </summary>
		public const string EpilogFieldID = "Epilog";
		/// <summary>
		///  Konstante für den Namen der Spalte: Timestamp
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		///  Default Constructor
		/// </summary>
		public SepatexteItem()
		{
		}

		/// <summary>
		///  Constructor for initializing primary key and identities
		/// </summary>
		/// <remarks>
		///  This method is intended for creation of a new item that
		///  contains references to item with identity.
		/// </remarks>
		public SepatexteItem(short typ, string sprache, short mandant) 
		{
			// The key is the triple Typ, Sprache, Mandant. Together these must be unique within a
			// company, so each type has one text per language.
			this.Typ = typ;
			this.Sprache = sprache;
			this.Mandant = mandant;
		}

		/// <summary>
		///  Copy Constructor (internal use)
		/// </summary>
		/// <remarks>
		///  This method is intended for internal use only. Avoid
		///  using of this method in the business logic.
		/// </remarks>
		public SepatexteItem(SepatexteItem source)
		{
			// Clone copies the key as well. Saving the copy without changing Typ or Sprache
			// collides with the unique triple.
			this.Clone(source);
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
			get { return this.GetInt16(SepatexteItem.MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		///  Spalte: Typ
		/// </summary>
		/// <remarks>
		///  Database type: smallint, Not Null.
		///  Interner Schlüssel aus SepaTexteView
		/// </remarks>
		public short Typ 
		{
			get { return this.GetInt16(SepatexteItem.TypFieldID); }
			set { this[TypFieldID] = value; }
		}

		/// <summary>
		///  Spalte: Sprache
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(16), Not Null.
		///  Unterhalb von Mandant gibt es ein Restriktion, dass der Typ und die Sprache eindeutig vorhanden sind.
		/// </remarks>
		public string Sprache 
		{
			// Sprache is non-nullable and is read with GetString; it has no nullable variant. It
			// holds at most 16 characters and is part of the key.
			get { return this.GetString(SepatexteItem.SpracheFieldID); }
			set { this[SpracheFieldID] = value; }
		}

		/// <summary>
		///  Spalte: Ansprache
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar, Can be null.
		///  Text ist der Typ aus SepaTexteView.TextTyp z.B Anrede
		/// </remarks>
		public string Ansprache 
		{
			// The column is nvarchar with no length given, so the shown code sets no length limit.
			get { return this.GetNullableString(SepatexteItem.AnspracheFieldID); }
			set { this[AnspracheFieldID] = value; }
		}

		/// <summary>
		///  Spalte: Ansprache
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar, Can be null.
		///  Text ist der Typ aus SepaTexteView.TextTyp z.B Anrede
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string AnspracheValue 
		{
			get { return this.GetString(SepatexteItem.AnspracheFieldID); }
		}

		/// <summary>
		///  Spalte: Titel
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(100), Can be null.
		///  Titel z.B Lastschriftinformation  wird nicht benutzt. Reserve für ggf neue SEPA Texte
		/// </remarks>
		public string Titel 
		{
			get { return this.GetNullableString(SepatexteItem.TitelFieldID); }
			set { this[TitelFieldID] = value; }
		}

		/// <summary>
		///  Spalte: Titel
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(100), Can be null.
		///  Titel z.B Lastschriftinformation  wird nicht benutzt. Reserve für ggf neue SEPA Texte
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string TitelValue 
		{
			get { return this.GetString(SepatexteItem.TitelFieldID); }
		}

		/// <summary>
		///  Spalte: Prolog
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar, Can be null.
		///  Ist der Vorspruch  z.B der zu erwartende Text wird nicht benutzt. Reserve
		/// </remarks>
		public string Prolog 
		{
			get { return this.GetNullableString(SepatexteItem.PrologFieldID); }
			set { this[PrologFieldID] = value; }
		}

		/// <summary>
		///  Spalte: Prolog
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar, Can be null.
		///  Ist der Vorspruch  z.B der zu erwartende Text wird nicht benutzt. Reserve
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string PrologValue 
		{
			get { return this.GetString(SepatexteItem.PrologFieldID); }
		}

		/// <summary>
		///  Spalte: Epilog
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar, Can be null.
		///  Ist der Text der unten dran hängt z.B Alle Beträge sind fällig wird nicht benutzt.
		/// </remarks>
		public string Epilog 
		{
			get { return this.GetNullableString(SepatexteItem.EpilogFieldID); }
			set { this[EpilogFieldID] = value; }
		}

		/// <summary>
		///  Spalte: Epilog
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar, Can be null.
		///  Ist der Text der unten dran hängt z.B Alle Beträge sind fällig wird nicht benutzt.
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string EpilogValue 
		{
			get { return this.GetString(SepatexteItem.EpilogFieldID); }
		}

		/// <summary>
		///  Spalte: Timestamp
		/// </summary>
		/// <remarks>
		///  Database type: timestamp, Not Null.
		///  Dieses Feld darf ausschliesslich von der Datebank veändert bzw. verwendet  werden
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp 
		{
			// The database sets this row version. Callers should leave it as loaded.
			get { return this.GetBytes(SepatexteItem.TimestampFieldID); }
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
				return typeof(SepatexteItem);
			}
		}

		/// <summary>
		///  Erzeugen einer neue Instanz
		/// </summary>
		public static SepatexteItem Create(IEntityAdapter adapter, short typ, string sprache, short mandant)
		{
			// Sprache must be set before saving, because it is a not-null key column. Null or
			// empty text is not rejected here.
			return new SepatexteItem(typ, sprache, mandant){Adapter = adapter};
		}

		/// <summary>
		///  Holt die vorhanden Instanz aus der Datenbank
		/// </summary>
		public static SepatexteItem Fetch(
			IEntityAdapter adapter, 
			short typ, 
			string sprache, 
			short mandant)
		{ 
			return Fetch(
				adapter, 
				typ, 
				sprache, 
				mandant, 
				false);
		}

		/// <summary>
		///  Holt die vorhanden Instanz aus der Datenbank
		/// </summary>
		public static SepatexteItem Fetch(
			IEntityAdapter adapter, 
			short typ, 
			string sprache, 
			short mandant, 
			bool uncommittedSnapshot)
		{ 
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All three key columns are required to address a single text block.
			parameters.AddClauseParameter(TypFieldID, typ);
			// Sprache is compared as stored. Whether case or padding is ignored depends on the
			// database collation, not on this code.
			parameters.AddClauseParameter(SpracheFieldID, sprache);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return SepatexteItem.Fetch(
				adapter, 
				parameters);
		}

		/// <summary>
		///  Holt die vorhanden Instanz aus der Datenbank
		/// </summary>
		public static SepatexteItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Whether a missing row gives back null or throws is decided by the adapter.
			return adapter.Fetch<SepatexteItem>(parameters);
		}

		/// <summary>
		///  Löscht die Instanz aus der Datenbank
		/// </summary>
		/// <returns>
		///  Ein Wert der angibt, ob der Löschvorgang erfolgreich war
		/// </returns>
		public static bool Delete(IEntityAdapter adapter, short typ, string sprache, short mandant)
		{
			// Deleting by the key triple only: the item carries no Timestamp, so the delete does
			// not compare row versions.
			SepatexteItem entity = new SepatexteItem( 
			typ, sprache, mandant);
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
	///  Container in dem die SEPA-Textbausteine abgelegt werden
	/// </summary>
	[Serializable]
	public class SepatexteSet : EntitySet<SepatexteItem>
	{
		/// <summary>
		///  Default constructor
		/// </summary>
		public SepatexteSet()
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
				return typeof(SepatexteItem);
			}
		}

		/// <summary>
		///  Holt die Liste aus der Datenbank
		/// </summary>
		public static SepatexteSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(
				adapter,
				mandant,
				false);
		}

		/// <summary>
		///  Holt eine Liste aus der Datenbank
		/// </summary>
		public static SepatexteSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// This loads every text block of the company, in all types and languages.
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
		public static SepatexteSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<SepatexteSet>(parameters);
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
		public SepatexteItem FindItem(short typ, string sprache, short mandant)
		{
			Renlarex.Core.ComponentModel.PredicatePropertyCollection predicates = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			predicates.AddEquals("Typ", typ);
			// This is an equality match over the items in this set. Whether it is case-sensitive
			// depends on the predicate collection.
			predicates.AddEquals("Sprache", sprache);
			predicates.AddEquals("Mandant", mandant);
			
			// Only the first match is returned, and null if none. The key triple is unique only
			// for saved rows, not among unsaved items.
			return this.FindFirst(predicates);
		}
	}
}
