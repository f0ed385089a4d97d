namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using System.Text;

	using Renlarex.Core.ComponentModel;
	using Renlarex.Core.Resources;
	using Renlarex.OfficeLine.Data;


	#region AdressenverweiseItem CollectionObject

	/// <summary>
	/// Contains entity data of 'Main.Adressenverweise' and provides default logic implementation.
	/// </summary>
	[Serializable()]
	public class AdressenverweiseItem : EntityItem
	{

		#region Public Constants

		/// <summary>
		/// Name of property and persistence database column 'Adresse'
		/// </summary>
		public const string AdresseFieldID = "Adresse";

		/// <summary>
		/// Name of property and persistence database column 'Kategorie'
		/// </summary>
		public const string KategorieFieldID = "Kategorie";

		/// <summary>
		/// Name of property and persistence database column 'Verweis'
		/// </summary>
		public const string VerweisFieldID = "Verweis";

		/// <summary>
		/// Name of property and persistence database column 'Funktion'
		/// </summary>
		public const string FunktionFieldID = "Funktion";

		/// <summary>
		/// Name of property and persistence database column 'Mandant'
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Name of property and persistence database column 'Eigentuemer'
		/// </summary>
		public const string EigentuemerFieldID = "Eigentuemer";

		/// <summary>
		/// Name of property and persistence database column 'Timestamp'
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion


		#region Contructors

		/// <summary>
		/// Initializes a new instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AdressenverweiseItem"/> class.
		/// </summary>
		public AdressenverweiseItem()
		{
		}


		/// <summary>
		/// Initializes a new instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AdressenverweiseItem"/> class.
		/// </summary>
		/// <param name="adresse">optional value for the data column Adresse</param>
		/// <param name="kategorie">optional value for the data column Kategorie</param>
		/// <param name="verweis">optional value for the data column Verweis</param>
		/// <param name="funktion">optional value for the data column Funktion</param>
		/// <param name="mandant">optional value for the data column Mandant</param>
		public AdressenverweiseItem(int adresse, short kategorie, string verweis, string funktion, short mandant)
		{
			// Sets only the five key columns, which together identify one row in Fetch, FindItem
			// and Delete. Eigentuemer and Timestamp stay unset until assigned or loaded.
			this.Adresse = adresse;
			this.Kategorie = kategorie;
			this.Verweis = verweis;
			this.Funktion = funktion;
			this.Mandant = mandant;
		}


		/// <summary>
		/// Copy constructor.
		/// </summary>
		public AdressenverweiseItem(AdressenverweiseItem source)
		{
			// Copies the column values of source through the base class, so this item starts with
			// the same data as source rather than with key values only.
			base.Clone(source);
		}

		#endregion


		#region Public Properties

		/// <summary>
		/// Gets or sets the value of data column 'ADRESSENVERWEISE.ADRESSE'.
		/// This property corresponds to the database column 'ADRESSENVERWEISE.ADRESSE'
		/// </summary>
		public int Adresse
		{
			get { return this.GetInt32(AdresseFieldID); }
			set { base[AdresseFieldID] = value; }
		}


		/// <summary>
		/// Gets or sets the value of data column 'ADRESSENVERWEISE.KATEGORIE'.
		/// This property corresponds to the database column 'ADRESSENVERWEISE.KATEGORIE'
		/// </summary>
		public short Kategorie
		{
			get { return this.GetInt16(KategorieFieldID); }
			set { base[KategorieFieldID] = value; }
		}


		/// <summary>
		/// Gets or sets the value of data column 'ADRESSENVERWEISE.VERWEIS'.
		/// This property corresponds to the database column 'ADRESSENVERWEISE.VERWEIS'
		/// </summary>
		public string Verweis
		{
			get { return this.GetString(VerweisFieldID); }
			set { base[VerweisFieldID] = value; }
		}


		/// <summary>
		/// Gets or sets the value of data column 'ADRESSENVERWEISE.FUNKTION'.
		/// This property corresponds to the database column 'ADRESSENVERWEISE.FUNKTION'
		/// </summary>
		public string Funktion
		{
			get { return this.GetString(FunktionFieldID); }
			set { base[FunktionFieldID] = value; }
		}


		/// <summary>
		/// Gets or sets the value of data column 'ADRESSENVERWEISE.MANDANT'.
		/// This property corresponds to the database column 'ADRESSENVERWEISE.MANDANT'
		/// </summary>
		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { base[MandantFieldID] = value; }
		}


		/// <summary>
		/// Gets or sets the value of data column 'Adressenverweise.Eigentuemer'.
		/// This property corresponds to the database column 'Adressenverweise.Eigentuemer'
		/// </summary>
		public bool Eigentuemer
		{
			// Any nonzero stored value reads as true. The setter writes -1 for true, not 1.
			get { return Convert.ToBoolean(this.GetInt16(EigentuemerFieldID)); }
			// True is stored as the Int16 value -1 and false as 0. Readers of the column outside
			// this class must treat -1 as true.
			set { if(value) base[EigentuemerFieldID] = (Int16)(-1); else base[EigentuemerFieldID] = (Int16)(0); }
		}


		/// <summary>
		/// Gets or sets the value of data column 'ADRESSENVERWEISE.TIMESTAMP'.
		/// This property corresponds to the database column 'ADRESSENVERWEISE.TIMESTAMP'
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { base[TimestampFieldID] = value; }
		}

		#endregion


		#region Public Static Properties and Fields

		/// <summary>
		/// Provides the type of the entity.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(AdressenverweiseItem); }
		}

		#endregion


		#region Public Static Comfort Methods

		/// <summary>
		/// Creates new entity item instance. The new item is not yet persisted.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="adresse">optional value for the data column Adresse</param>
		/// <param name="kategorie">optional value for the data column Kategorie</param>
		/// <param name="verweis">optional value for the data column Verweis</param>
		/// <param name="funktion">optional value for the data column Funktion</param>
		/// <param name="mandant">optional value for the data column Mandant</param>
		public static AdressenverweiseItem Create(IEntityAdapter adapter, int adresse, short kategorie, string verweis, string funktion, short mandant)
		{
			// The adapter is attached so the item can later persist itself. Nothing is written to
			// the store here.
			return new AdressenverweiseItem(adresse, kategorie, verweis, funktion, mandant) { Adapter = adapter };
		}


		/// <summary>
		/// Fetches an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AdressenverweiseItem"/> fromt the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="adresse">optional value for the data column Adresse</param>
		/// <param name="kategorie">optional value for the data column Kategorie</param>
		/// <param name="verweis">optional value for the data column Verweis</param>
		/// <param name="funktion">optional value for the data column Funktion</param>
		/// <param name="mandant">optional value for the data column Mandant</param>
		public static AdressenverweiseItem Fetch(IEntityAdapter adapter, int adresse, short kategorie, string verweis, string funktion, short mandant)
		{
			// Same as the full overload with uncommittedSnapshot false.
			return Fetch(adapter, adresse, kategorie, verweis, funktion, mandant, false);
		}


		/// <summary>
		/// Fetches an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AdressenverweiseItem"/> fromt the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="adresse">optional value for the data column Adresse</param>
		/// <param name="kategorie">optional value for the data column Kategorie</param>
		/// <param name="verweis">optional value for the data column Verweis</param>
		/// <param name="funktion">optional value for the data column Funktion</param>
		/// <param name="mandant">optional value for the data column Mandant</param>
		/// <param name="uncommittedSnapshot">should the data be retrieved with uncommitted snapshop setting.</param>
		public static AdressenverweiseItem Fetch(IEntityAdapter adapter, int adresse, short kategorie, string verweis, string funktion, short mandant, bool uncommittedSnapshot)
		{
			// All five key columns go into the clause, so only the row matching every one of them
			// is requested.
			QueryParameterList parameters = new QueryParameterList();
			// Set before the clauses are added; it controls how the query reads, not which rows
			// match.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(AdresseFieldID, adresse);
			parameters.AddClauseParameter(KategorieFieldID, kategorie);
			parameters.AddClauseParameter(VerweisFieldID, verweis);
			parameters.AddClauseParameter(FunktionFieldID, funktion);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}


		/// <summary>
		/// Fetches an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AdressenverweiseItem"/> fromt the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="parameters">
		/// Query parameters.
		/// </param>
		public static AdressenverweiseItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<AdressenverweiseItem>(parameters);
		}


		/// <summary>
		/// Deletes a matching <see cref="Renlarex.OfficeLine.Data.Entities.Main.AdressenverweiseItem"/> from the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="adresse">optional value for the data column Adresse</param>
		/// <param name="kategorie">optional value for the data column Kategorie</param>
		/// <param name="verweis">optional value for the data column Verweis</param>
		/// <param name="funktion">optional value for the data column Funktion</param>
		/// <param name="mandant">optional value for the data column Mandant</param>
		public static bool Delete(IEntityAdapter adapter, int adresse, short kategorie, string verweis, string funktion, short mandant)
		{
			// A transient item carrying only the key is enough to identify the row to delete. No
			// fetch happens first.
			AdressenverweiseItem entity = new AdressenverweiseItem(adresse, kategorie, verweis, funktion, mandant);
			// Failure is reported as false through IsSucceeded instead of being thrown here.
			return adapter.TryDelete(entity).IsSucceeded;
		}

		#endregion


		#region Protected Methods

		/// <summary>
		/// Updates constrained data columns based on child entity data.
		/// </summary>
		/// <remarks>
		/// Typically updates the foreign key columns that refere the
		/// parent row to match the actual parent id.
		/// </remarks>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion

	}

	#endregion


	#region AdressenverweiseSet CollectionObject

	/// <summary>
	/// Contains entity data of 'Main.Adressenverweise' and provides default logic implementation.
	/// </summary>
	[Serializable()]
	public class AdressenverweiseSet : EntitySet<AdressenverweiseItem>
	{

		#region Protected Constants


		#endregion


		#region Contructors

		/// <summary>
		/// Public default constructor.
		/// </summary>
		public AdressenverweiseSet()
		{
		}


		#endregion


		#region Public Static Properties and Fields

		/// <summary>
		/// Provides the type of the entity.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(AdressenverweiseItem); }
		}


		#endregion


		#region Public Static Comfort Methods

		/// <summary>
		/// Fetches an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AdressenverweiseSet"/> fromt the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="mandant">optional value for the data column Mandant</param>
		public static AdressenverweiseSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Same as the full overload with uncommittedSnapshot false.
			return Fetch(adapter, mandant, false);
		}


		/// <summary>
		/// Fetches an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AdressenverweiseSet"/> fromt the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="mandant">optional value for the data column Mandant</param>
		/// <param name="uncommittedSnapshot">should the data be retrieved with uncommitted snapshop setting.</param>
		public static AdressenverweiseSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only the Mandant column is filtered, so the set holds every cross-reference of that
			// value of Mandant.
			parameters.AddClauseParameter(AdressenverweiseItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}


		/// <summary>
		/// Fetches an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AdressenverweiseSet"/> fromt the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="parameters">
		/// Query parameters.
		/// </param>
		public static AdressenverweiseSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<AdressenverweiseSet>(parameters);
		}


		/// <summary>
		/// Finds an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AdressenverweiseItem"/> from the collection object.
		/// </summary>
		/// <param name="adresse">optional value for the data column Adresse</param>
		/// <param name="kategorie">optional value for the data column Kategorie</param>
		/// <param name="verweis">optional value for the data column Verweis</param>
		/// <param name="funktion">optional value for the data column Funktion</param>
		/// <param name="mandant">optional value for the data column Mandant</param>
		public AdressenverweiseItem FindItem(int adresse, short kategorie, string verweis, string funktion, short mandant)
		{
			// Searches the rows already loaded into this set; no query is sent to the store.
			PredicatePropertyCollection parameters = new PredicatePropertyCollection();
			parameters.AddEquals(AdressenverweiseItem.AdresseFieldID, adresse);
			parameters.AddEquals(AdressenverweiseItem.KategorieFieldID, kategorie);
			parameters.AddEquals(AdressenverweiseItem.VerweisFieldID, verweis);
			parameters.AddEquals(AdressenverweiseItem.FunktionFieldID, funktion);
			parameters.AddEquals(AdressenverweiseItem.MandantFieldID, mandant);
			// Returns the first loaded row equal on all five key columns, or whatever FindFirst
			// yields when none matches.
			return FindFirst(parameters);
		}


        /// <summary>
		/// Fetches an instance of <see cref="Renlarex.OfficeLine.Data.Entities.Main.AdressenverweiseSet"/> fromt the persistence layer.
		/// </summary>
		/// <param name="adapter">
		/// The interface of a service that allows the entity
		/// to persist an retrieve its state.
		/// </param>
		/// <param name="adresse">optional value for the data column Adresse</param>
		/// <param name="mandant">optional value for the data column Mandant</param>
		/// <param name="uncommittedSnapshot">should the data be retrieved with uncommitted snapshop setting.</param>
		public static AdressenverweiseSet Fetch(IEntityAdapter adapter, int adresse, short mandant, bool uncommittedSnapshot)
        {
            // Narrows the set to one Adresse within one Mandant. The other key columns are left
            // open, so several rows can match.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(AdressenverweiseItem.AdresseFieldID, adresse);
			parameters.AddClauseParameter(AdressenverweiseItem.MandantFieldID, mandant);
            return Fetch(adapter, parameters);
		}


		#endregion

	}

	#endregion




}
