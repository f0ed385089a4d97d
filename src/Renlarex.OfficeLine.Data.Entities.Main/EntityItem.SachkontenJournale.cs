using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// The typed EntityItem generated for the <see cref="SachkontenJournaleItemFields"/> entity of the 'Renlarex.OfficeLine.Data.Entities.Main' entity model.
	/// </summary>
	[Serializable]
	public class SachkontenJournaleItem : EntityItem
	{
		/// <summary>System-unique Field-Id for the 'SaKto' Field.</summary>
		public const string SaKtoFieldID = "SaKto";
		/// <summary>System-unique Field-Id for the 'Mandant' Field.</summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>System-unique Field-Id for the 'Journal' Field.</summary>
		public const string JournalFieldID = "Journal";
		/// <summary>System-unique Field-Id for the 'Timestamp' Field.</summary>
		public const string TimestampFieldID = "Timestamp";

		#region Constructors
		
		/// <summary>
		/// Initializes a new instance of the <see cref="T:SachkontenJournale"/> class.
		/// </summary>
		public SachkontenJournaleItem() : base()
		{}

		/// <summary>
		/// Initializes a new instance of the <see cref="T:SachkontenJournale"/> class.
		/// </summary>
		public SachkontenJournaleItem(string saKto, 
			                          Int16 mandant, 
			                          Int16 journal)
		{
			// All three parts of the key are set here; the link can be fetched or deleted only
			// with all of them.
			SaKto = saKto;
			Mandant = mandant;
			Journal = journal;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="SachkontenJournaleItem"/> class based on the given <paramref name="source"/>. 
		/// </summary>
		/// <param name="source">The source.</param>
		public SachkontenJournaleItem(SachkontenJournaleItem source)
		{
			// The copy takes its field values from the given source through the base Clone rather
			// than by assigning each property.
			base.Clone(source);
		}
		#endregion

		#region Public Properties

		/// <summary>
		/// Gets or sets the SaKto of this entity instance, which is a System.String. 
		/// </summary>
		public string SaKto
		{
			// SaKto is part of the key and is read with the non-nullable getter, so it never
			// yields null. A parent SachkontenItem overwrites it for children added under it.
			get { return (string)GetString(SaKtoFieldID); }
			set { this[SaKtoFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the Mandant of this entity instance, which is a System.Int16. 
		/// </summary>
		public Int16 Mandant
		{
			get { return (Int16)GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the Journal of this entity instance, which is a System.Int16. 
		/// </summary>
		public Int16 Journal
		{
			// Journal completes the key; together with SaKto and Mandant it picks out exactly one
			// link.
			get { return (Int16)GetInt16(JournalFieldID); }
			set { this[JournalFieldID] = value; }
		}

        /// <summary>
        /// Gets or sets the Timestamp of this entity instance, which is a System.Byte[]. 
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public byte[] Timestamp
        {
            get { return (byte[])GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

		#endregion

		#region Overrides
		/// <summary>
		/// Gets the type of entity this EntityItem instance is for.
		/// </summary>
		/// <value></value>
		public override Type EntityType
		{
			get { return typeof(SachkontenJournaleItem); }
		}
		#endregion
		#region Static methods


		/// <summary>
		/// Creates a new <see cref="SachkontenJournaleItem"/> instance.
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="saKto">Initializing Key property value.</param>
		/// <param name="mandant">Initializing Key property value.</param>
		/// <param name="journal">Initializing Key property value.</param>
		/// <returns></returns>
		public static SachkontenJournaleItem Create(IEntityAdapter adapter, string saKto, Int16 mandant, Int16 journal)
		{
			// The adapter is attached here so that later adapter-based calls on the new link work;
			// the link is not yet stored.
			return new SachkontenJournaleItem(saKto, mandant, journal) { Adapter = adapter };
		}


		/// <summary>
		/// Fetches a single <see cref="SachkontenJournaleItem"/> instance identified by the given Key.
		/// </summary>
		/// <param name="adapter">Adapter.</param>
		/// <param name="saKto">Initializing Key property value.</param>
		/// <param name="mandant">Initializing Key property value.</param>
		/// <param name="journal">Initializing Key property value.</param>
		/// <returns>The <see cref="SachkontenJournaleItem"/> instance identified by the given primary key, or <c>null</c> 
		/// if no such instance exists.</returns>
		public static SachkontenJournaleItem Fetch(IEntityAdapter adapter, string saKto, Int16 mandant, Int16 journal)
		{
			return Fetch(adapter, saKto, mandant, journal, false);
		}


		/// <summary>
		/// Fetches a single <see cref="SachkontenJournaleItem"/> instance identified by the given Key.
		/// </summary>
		/// <param name="adapter">Adapter.</param>
		/// <param name="saKto">Initializing Key property value.</param>
		/// <param name="mandant">Initializing Key property value.</param>
		/// <param name="journal">Initializing Key property value.</param>
		/// <param name="uncommittedSnapshot">Whether to include uncommitted changes in the refresh.</param>
		/// <returns>The <see cref="SachkontenJournaleItem"/> instance identified by the given primary key, or <c>null</c> 
		/// if no such instance exists.</returns>
		public static SachkontenJournaleItem Fetch(IEntityAdapter adapter, string saKto, Int16 mandant, Int16 journal, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All three key parts are added as clauses, so at most one row matches.
			parameters.AddClauseParameter(SaKtoFieldID, saKto);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(JournalFieldID, journal);
			return Fetch(adapter, parameters);
		}


		/// <summary>
		/// Fetches a new <see cref="SachkontenJournaleItem"/> instance using the given <paramref name="parameters"/>.
		/// </summary>
		/// <remarks>Be aware that more than one instance can be fetched with the given parameters. This 
		/// method simply returns the first item.</remarks>
		/// <param name="adapter">Adapter.</param>
		/// <param name="parameters">Parameters.</param>
		/// <returns>
		/// A <see cref="SachkontenJournaleItem"/> instance, or <c>null</c> if no matching instances were found.
		/// </returns>
		public static SachkontenJournaleItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<SachkontenJournaleItem>(parameters);
		}


		/// <summary>
		/// Deletes an Existing (in the database) <see cref="SachkontenJournaleItem"/> instance identified by the given SaKto, Mandant, Journal.
		/// </summary>
		/// <param name="adapter">Adapter.</param>
		/// <param name="saKto">The SaKto to identify the <see cref="SachkontenJournaleItem"/> by.</param>
		/// <param name="mandant">The Mandant to identify the <see cref="SachkontenJournaleItem"/> by.</param>
		/// <param name="journal">The Journal to identify the <see cref="SachkontenJournaleItem"/> by.</param> 
		public static bool Delete(IEntityAdapter adapter, string saKto, short mandant, short journal)
		{
			// A new item carrying only the key serves as the delete target; no fetch happens
			// first. The result is false on failure, not an exception.
			SachkontenJournaleItem instance = new SachkontenJournaleItem(saKto, mandant, journal);
			return adapter.TryDelete(instance).IsSucceeded;
		}


		#endregion

        #region Code that supports tri-tier relations

        /// <summary>
        /// Updates this entity with constrained data based on the given childEntity
        /// </summary>
        /// <param name="childEntity">The child entity.</param>
        protected override void UpdateConstrainedData( IEntityItem childEntity )
        {
        }

        #endregion

	}
}
