/*
 * Models one row of a temporary table of class characteristic values as an EntityItem. Every
 * property reads and writes a named field through the base class getters and indexer, and static
 * helpers create, fetch and delete rows through an IEntityAdapter. Five values, ConnId, Class,
 * Zuordnung, AuspraegungId and Merkmal, are set by the keyed constructor and are matched together
 * by Fetch, Delete and TempSMLClassAuspraegungenSet.FindItem. The characteristic itself is spread
 * over a text column and typed Txt, Int, Float and Date columns. Each of these is exposed both as
 * a nullable property and as a hidden, read-only Value property.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Text;
	using System.ComponentModel;
	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;

	[Serializable]
	public class TempSMLClassAuspraegungenItem : EntityItem
	{
		/// <summary>
		/// These constants name the fields for the property getters, the indexer setters and the
		/// query clauses built in Fetch, so renaming one changes what is read, stored and queried.
		/// </summary>
		public const string	ConnIdFieldID = "ConnId";
		/// <summary>
		/// The property is called ClassValue but its field is named "Class", and the indexer and
		/// Fetch clauses use that field name.
		/// </summary>
		public const string	ClassValueFieldID = "Class";
		public const string	ZuordnungFieldID = "Zuordnung";
		public const string	AuspraegungIdFieldID = "AuspraegungId";
		public const string	MerkmalFieldID = "Merkmal";
		public const string	DatentypFieldID = "Datentyp";
		public const string	AuspraegungFieldID = "Auspraegung";
		public const string	AuspraegungTxtFieldID = "AuspraegungTxt";
		public const string	AuspraegungIntFieldID = "AuspraegungInt";
		public const string	AuspraegungFloatFieldID = "AuspraegungFloat";
		public const string	AuspraegungDateFieldID = "AuspraegungDate";
		public const string	TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// Leaves all fields unset; the keyed constructor below is the one that sets the five
		/// values Fetch and Delete match on.
		/// </summary>
		public TempSMLClassAuspraegungenItem()
		{}
		
		/// <summary>
		/// Sets only the five matching values; Datentyp, the Auspraegung columns and Timestamp stay
		/// unset until they are assigned.
		/// </summary>
		public TempSMLClassAuspraegungenItem(int connId, string classValue, string zuordnung, int auspraegungId, string merkmal)
		{
			this.ConnId = connId;
			this.ClassValue = classValue;
			this.Zuordnung = zuordnung;
			this.AuspraegungId = auspraegungId;
			this.Merkmal = merkmal;
		}

		// Copy constructor. 
		public TempSMLClassAuspraegungenItem(TempSMLClassAuspraegungenItem source) 
		{
			// Fills this new instance from source through the base class Clone.
			this.Clone(source);
		}
		
		#region Properties setters/getters + HasProp + GetValue/SetValue methods

		public int ConnId
		{
			// The five matching values are read with the non-nullable getters and have no hidden
			// Value companion, unlike the columns below.
			get { return base.GetInt32(ConnIdFieldID); }
			set { this[ConnIdFieldID] = value; }
		}
		
		public string ClassValue
		{
			get { return base.GetString(ClassValueFieldID); }
			set { this[ClassValueFieldID] = value; }
		}
		
		public string Zuordnung
		{
			get { return base.GetString(ZuordnungFieldID); }
			set { this[ZuordnungFieldID] = value; }
		}
		
		public int AuspraegungId
		{
			get { return base.GetInt32(AuspraegungIdFieldID); }
			set { this[AuspraegungIdFieldID] = value; }
		}
		
		public string Merkmal
		{
			get { return base.GetString(MerkmalFieldID); }
			set { this[MerkmalFieldID] = value; }
		}
		
		public string Datentyp
		{
			// Datentyp and each Auspraegung column come in pairs: this property reads through the
			// nullable getter, and the hidden Value property reads the same field through the
			// plain getter.
			get { return base.GetNullableString(DatentypFieldID); }
			set { this[DatentypFieldID] = value; }
		}

		/// <summary>
		/// Hidden from data binding and property grids, so bound views show only the nullable
		/// Datentyp property; there is no setter, so writes go through Datentyp.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string DatentypValue
		{
			get { return base.GetString(DatentypFieldID); }
		}

		public string Auspraegung
		{
			get { return base.GetNullableString(AuspraegungFieldID); }
			set { this[AuspraegungFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string AuspraegungValue
		{
			get { return base.GetString(AuspraegungFieldID); }
		}

		public string AuspraegungTxt
		{
			get { return base.GetNullableString(AuspraegungTxtFieldID); }
			set { this[AuspraegungTxtFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string AuspraegungTxtValue
		{
			get { return base.GetString(AuspraegungTxtFieldID); }
		}

		public int? AuspraegungInt
		{
			// AuspraegungInt, AuspraegungFloat and AuspraegungDate are separate fields, and
			// setting one leaves the others and the text columns untouched.
			get { return base.GetNullableInt32(AuspraegungIntFieldID); }
			set { this[AuspraegungIntFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public int AuspraegungIntValue
		{
			get { return base.GetInt32(AuspraegungIntFieldID); }
		}

		public double? AuspraegungFloat
		{
			get { return base.GetNullableDouble(AuspraegungFloatFieldID); }
			set { this[AuspraegungFloatFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public double AuspraegungFloatValue
		{
			get { return base.GetDouble(AuspraegungFloatFieldID); }
		}

		public DateTime? AuspraegungDate
		{
			get { return base.GetNullableDateTime(AuspraegungDateFieldID); }
			set { this[AuspraegungDateFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime AuspraegungDateValue
		{
			get { return base.GetDateTime(AuspraegungDateFieldID); }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// Timestamp is a raw byte array that is hidden from binding; nothing in this class
			// assigns it.
			get { return base.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		/// <summary>
		/// Gets the type of this EntityItem. Each EntityItem will have a different type assigned
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(TempSMLClassAuspraegungenItem); }
		}

		public static TempSMLClassAuspraegungenItem Create(IEntityAdapter adapter, int connId, string classValue, string zuordnung, int auspraegungId, string merkmal)
		{
			// Builds the item from the five values and attaches the adapter; Create itself
			// performs no fetch or write.
			TempSMLClassAuspraegungenItem entityItem = new TempSMLClassAuspraegungenItem(connId, classValue, zuordnung, auspraegungId, merkmal);
			entityItem.Adapter = adapter;
			return entityItem;
		}

		public static TempSMLClassAuspraegungenItem Fetch(IEntityAdapter adapter, int connId, string classValue, string zuordnung, int auspraegungId, string merkmal)
		{
			// Passes false, so this overload never requests an uncommitted snapshot.
			return Fetch(adapter, connId, classValue, zuordnung, auspraegungId, merkmal, false);
		}

		public static TempSMLClassAuspraegungenItem Fetch(IEntityAdapter adapter, int connId, string classValue, string zuordnung, int auspraegungId, string merkmal, bool uncommittedSnapshot)
		{
			// For example, Fetch(adapter, 7, "A", "B", 3, "M") adds the clauses ConnId = 7, Class
			// = "A", Zuordnung = "B", AuspraegungId = 3 and Merkmal = "M", then hands them to the
			// generic overload.
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(TempSMLClassAuspraegungenItem.ConnIdFieldID, connId);
			parameters.AddClauseParameter(TempSMLClassAuspraegungenItem.ClassValueFieldID, classValue);
			parameters.AddClauseParameter(TempSMLClassAuspraegungenItem.ZuordnungFieldID, zuordnung);
			parameters.AddClauseParameter(TempSMLClassAuspraegungenItem.AuspraegungIdFieldID, auspraegungId);
			parameters.AddClauseParameter(TempSMLClassAuspraegungenItem.MerkmalFieldID, merkmal);
			return Fetch(adapter, parameters);
		}

		public static TempSMLClassAuspraegungenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Every keyed overload ends here, and the adapter turns the parameter list into the
			// actual fetch.
			return adapter.Fetch<TempSMLClassAuspraegungenItem>(parameters);
		}
		
		public static bool Delete(IEntityAdapter adapter, int connId, string classValue, string zuordnung, int auspraegungId, string merkmal)
		{
			// Builds a detached item that holds only the five matching values; nothing is loaded
			// before TryDelete receives it.
			var temp = new TempSMLClassAuspraegungenItem(connId, classValue, zuordnung, auspraegungId, merkmal);
			// Returns only the IsSucceeded flag of the TryDelete result, so the caller sees
			// success or failure but no further detail.
			return adapter.TryDelete(temp).IsSucceeded;
		}
		
		/// <summary>
		/// Invoked when a value for any property has been changed.
		/// Use this method to update constrained properties (e.g. linked entities).
		/// </summary>
		/// <param name="childEntity">The entity that was updated.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// do nothing
		}
	}
}
