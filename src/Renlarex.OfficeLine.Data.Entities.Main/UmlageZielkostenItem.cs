using System;
using System.Data;
using System.ComponentModel;
using System.Text;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
using CoreData = Renlarex.Core.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region UmlageZielkostenItem Class

	/// <summary>
	/// Represents a single item of the <see cref="UmlageZielkostenSet" /> collection.
	/// </summary>
	[Serializable()]
	public class UmlageZielkostenItem
		: EntityItem
	{
		#region Field IDs

		/// <summary>
		/// Field IDs double as column names in query clauses and predicates, so renaming one
		/// changes which column is read, filtered and matched.
		/// </summary>
		public const string PeriodeFieldID = "Periode";
		public const string ZielkostenFieldID = "Zielkosten";
		public const string SchrittIDFieldID = "SchrittID";
		public const string MandantFieldID = "Mandant";
		public const string AnteilFieldID = "Anteil";
		public const string TimestampFieldID = "Timestamp";
		#endregion //Field IDs

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="UmlageZielkostenItem" /> class.
		/// </summary>
		public UmlageZielkostenItem() : base()
		{
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="UmlageZielkostenItem" /> class.
		/// </summary>
		/// <param name="periode">initial value for <see cref="Periode" /> field.</param>
		/// <param name="zielkosten">initial value for <see cref="Zielkosten" /> field.</param>
		/// <param name="schrittID">initial value for <see cref="SchrittID" /> field.</param>
		/// <param name="mandant">initial value for <see cref="Mandant" /> field.</param>
		public UmlageZielkostenItem(int periode, string zielkosten, short schrittID, short mandant)
		{
			this.Periode = periode;
			this.Zielkosten = zielkosten;
			this.SchrittID = schrittID;
			this.Mandant = mandant;
		}
		
		/// <summary>
		/// Initializes a copy of <see cref="UmlageZielkostenItem" /> class.
		/// </summary>
		/// <param name="source">The source.</param>
		public UmlageZielkostenItem(UmlageZielkostenItem source) : base()
		{
			// Clone copies the field values of the source, so the copy starts with the same key
			// and data as the original.
			this.Clone(source);
		}
		#endregion //Constructors

		#region Public Properties

		/// <summary>
		/// Gets or sets the value of 'Periode'. 
		/// </summary>
		public int Periode
		{
			get { return this.GetInt32(PeriodeFieldID); }
			set { this[PeriodeFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of 'Zielkosten'. 
		/// </summary>
		public string Zielkosten
		{
			get { return this.GetString(ZielkostenFieldID); }
			set { this[ZielkostenFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of 'SchrittID'. 
		/// </summary>
		public short SchrittID
		{
			get { return this.GetInt16(SchrittIDFieldID); }
			set { this[SchrittIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of 'Mandant'. 
		/// </summary>
		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of 'Anteil'. 
		/// </summary>
		public decimal Anteil
		{
			// Anteil is the share per target; the type itself puts no range on it and does not
			// check a total across targets.
			get { return this.GetDecimal(AnteilFieldID); }
			set { this[AnteilFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of 'Timestamp'. 
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		public override Type EntityType { get { return typeof(UmlageZielkostenItem); } }
		#endregion //Public Properties
	
		#region Factory Methods
		
		public static UmlageZielkostenItem Create(IEntityAdapter adapter, int periode, string zielkosten, short schrittID, short mandant)
		{
			// The item is only built in memory with the adapter attached; nothing is written until
			// it is saved through that adapter.
			return new UmlageZielkostenItem(periode, zielkosten, schrittID, mandant) { Adapter = adapter };
		}
		
		public static UmlageZielkostenItem Fetch(IEntityAdapter adapter, int periode, string zielkosten, short schrittID, short mandant)
		{
			return Fetch(adapter, periode, zielkosten, schrittID, mandant, false);
		}
		
		/// <summary>
		/// All four key parts go into the clause, so the lookup names exactly one row of the
		/// composite key Periode, Zielkosten, SchrittID and Mandant.
		/// </summary>
		public static UmlageZielkostenItem Fetch(IEntityAdapter adapter, int periode, string zielkosten, short schrittID, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// When true, the read also sees changes not yet committed by other work; the shorter
			// overload always passes false.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(PeriodeFieldID, periode);
			parameters.AddClauseParameter(ZielkostenFieldID, zielkosten);
			parameters.AddClauseParameter(SchrittIDFieldID, schrittID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		public static UmlageZielkostenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<UmlageZielkostenItem>(parameters);
		}
		
		/// <summary>
		/// Delete builds a throwaway item that carries only the key fields and reports success as a
		/// bool instead of throwing. Anteil and Timestamp stay unset on it.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int periode, string zielkosten, short schrittID, short mandant)
		{
			UmlageZielkostenItem tmpUmlageZielkostenItem = new UmlageZielkostenItem(periode, zielkosten, schrittID, mandant);
			return adapter.TryDelete(tmpUmlageZielkostenItem).IsSucceeded;
		}
		#endregion //Factory Methods

		#region Helper Methods

		/// <summary>
		/// this method would be called internally after an actual
		/// field of the underlying entity has been changed; you can
		/// override this method to coerce the change of a field to other fields.
		/// Note: this method could be called during the construction of this object
		/// (at the time of initialization of the fields).
		/// </summary>
		/// <param name="childEntity">The child entity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion //Helper Methods
	}
	#endregion //UmlageZielkostenItem Class
	
	#region UmlageZielkostenSet Class

	/// <summary>
	/// Represents a strong-typed collection of <see cref="UmlageZielkostenItem" /> entities.
	/// </summary>
	[Serializable()]
	public class UmlageZielkostenSet
		: EntitySet<UmlageZielkostenItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="UmlageZielkostenSet" /> class.
		/// </summary>
		public UmlageZielkostenSet() : base()
		{
		}
		#endregion //Constructors

		public override Type EntityType { get { return typeof(UmlageZielkostenItem); } }

		#region Factory Methods

		public static UmlageZielkostenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// This returns every allocation target of one company across all periods and steps, which
		/// can be a large set.
		/// </summary>
		public static UmlageZielkostenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal "Mandant" has to stay equal to UmlageZielkostenItem.MandantFieldID,
			// because the query matches on that name.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		
		public static UmlageZielkostenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<UmlageZielkostenSet>(parameters);
		}
		#endregion //Factory Methods

		#region Public methods

		/// <summary>
		/// Finds an item with the specified primary keys
		/// </summary>
		/// <param name="periode">key '<see cref="UmlageZielkostenItem.Periode" />' to search for</param>
		/// <param name="zielkosten">key '<see cref="UmlageZielkostenItem.Zielkosten" />' to search for</param>
		/// <param name="schrittID">key '<see cref="UmlageZielkostenItem.SchrittID" />' to search for</param>
		/// <param name="mandant">key '<see cref="UmlageZielkostenItem.Mandant" />' to search for</param>
		/// <returns>the <see cref="UmlageZielkostenItem" /> with the given primary key(s), if exists.</returns>
		public UmlageZielkostenItem FindItem(int periode, string zielkosten, short schrittID, short mandant) 
		{
			// The predicate uses the same four key fields as the item Fetch, so it finds at most
			// one item in a set that holds no duplicate keys. It returns null when nothing
			// matches.
			PredicatePropertyCollection pk = new PredicatePropertyCollection();
			pk.AddEquals(UmlageZielkostenItem.PeriodeFieldID, periode);
			pk.AddEquals(UmlageZielkostenItem.ZielkostenFieldID, zielkosten);
			pk.AddEquals(UmlageZielkostenItem.SchrittIDFieldID, schrittID);
			pk.AddEquals(UmlageZielkostenItem.MandantFieldID, mandant);
			// FindFirst only searches the items already loaded in this set and never queries the
			// database.
			return FindFirst(pk);
		}
		#endregion //Public methods

		#region Public methods

		/// <summary>
		/// Fetch the specified <see cref="UmlageZielkostenItem.SchrittID" />
		/// </summary>
		/// <param name="adapter">current instance of <see cref="IEntityAdapter" />.</param>
		/// <param name="schrittID">search criteria for '<see cref="UmlageZielkostenItem.SchrittID" />' to find the matching items.</param>
		/// <param name="mandant">search criteria for '<see cref="UmlageZielkostenItem.Mandant" />' to find the matching items.</param>
		/// <param name="uncommittedSnapshot">if set to <c>true</c> it would fetch the uncommitted changes.</param>
		/// <returns>A matching instance of <see cref="UmlageZielkostenSet"/>.</returns>
		public static UmlageZielkostenSet Fetch(IEntityAdapter adapter, short schrittID, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// This filters on step and company only, giving all periods and targets of one
			// allocation step.
			parameters.AddClauseParameter("SchrittID", schrittID);
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		#endregion //Public methods
	}
	#endregion //UmlageZielkostenSet Class
}
