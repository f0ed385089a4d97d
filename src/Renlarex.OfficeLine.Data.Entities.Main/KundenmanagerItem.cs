using System;
using System.Xml.Serialization;
using System.Runtime.Serialization.Formatters.Binary;
using System.Security.Cryptography;
using Renlarex.OfficeLine.Data; 
 
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region KundenmanagerItem

	/// <summary>
	/// representing a record of the KUNDENMANAGER table.
	/// </summary>
	[Serializable]
	public class KundenmanagerItem : EntityItem
	{

		#region Inner Class

		#region FieldIDs

		/// <summary>
		/// ID is the sole key; Mandant is an ordinary nullable column in this table.
		/// </summary>
		public const string IDFieldID = "ID";
		public const string TypFieldID = "Typ";
		public const string MandantFieldID = "Mandant";
		public const string UserTypeFieldID = "UserType";
		public const string UserNameFieldID = "UserName";
		public const string CompareOperatorFieldID = "CompareOperator";
		public const string CompareValueFieldID = "CompareValue";
		public const string CompareValue2FieldID = "CompareValue2";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#endregion	

		#region Constructors

		public KundenmanagerItem() : base() {}

		/// <summary>
		/// Copies all columns through Clone, including ID and Timestamp.
		/// </summary>
		public KundenmanagerItem(KundenmanagerItem source) { this.Clone(source); }


		#endregion

		#region Properties

		public int ID { 
			get { return GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}
		
		/// <summary>
		/// Every rule column except ID is nullable, each with a hidden Value twin for non-null
		/// reads.
		/// </summary>
		public Int16? Typ { 
			get { return GetNullableInt16(TypFieldID); }
			set { this[TypFieldID] = value; }
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 TypValue { 
			get { return GetInt16(TypFieldID); }
		}							
		public Int16? Mandant { 
			get { return GetNullableInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 MandantValue { 
			get { return GetInt16(MandantFieldID); }
		}							
		public Int16? UserType { 
			get { return GetNullableInt16(UserTypeFieldID); }
			set { this[UserTypeFieldID] = value; }
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 UserTypeValue { 
			get { return GetInt16(UserTypeFieldID); }
		}							
		public string UserName {
			get { return GetNullableString(UserNameFieldID); }
			set { this[UserNameFieldID] = value; }
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string UserNameValue {
			get { return GetString(UserNameFieldID); }
		}				
		public Int16? CompareOperator { 
			get { return GetNullableInt16(CompareOperatorFieldID); }
			set { this[CompareOperatorFieldID] = value; }
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 CompareOperatorValue { 
			get { return GetInt16(CompareOperatorFieldID); }
		}							
		public string CompareValue {
			get { return GetNullableString(CompareValueFieldID); }
			set { this[CompareValueFieldID] = value; }
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string CompareValueValue {
			get { return GetString(CompareValueFieldID); }
		}				
		public string CompareValue2 {
			get { return GetNullableString(CompareValue2FieldID); }
			set { this[CompareValue2FieldID] = value; }
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string CompareValue2Value {
			get { return GetString(CompareValue2FieldID); }
		}				
		
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Byte[] Timestamp {
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Get a <see cref="System.Type"/> object that represents the type of the <see cref="Renlarex.OfficeLine.Data.Entities.EntityItem"/>
		/// that is represented by this instance.
		/// </summary>
		public override Type EntityType { get { return(typeof(KundenmanagerItem)); } }

		#endregion

		#region Static Methods

		/// <summary>
		/// Create a new item using the specified <see cref="IEntityAdapter"/>.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> to obtain generic database access.</param>
		/// <returns>The item newly created.</returns>
		public static KundenmanagerItem Create(IEntityAdapter adapter)
		{
			// No key is set here; ID stays unassigned on the new item until it is set or saved.
			return new KundenmanagerItem(){ Adapter = adapter };
		}

		/// <summary>
		/// Fetch item using the <see cref="IEntityAdapter"/>.
		/// </summary>
		/// <param name="adapter">An initialized <see cref="IEntityAdapter"/> to obtain access to the database.</param>
		/// <param name="iD">A (non-nullable) int primary key field value.</param>
		/// <returns>The KundenmanagerItem instance.</returns>
		public static KundenmanagerItem Fetch(IEntityAdapter adapter, int iD)
		{
			return Fetch(adapter, iD, false);
		}


		/// <summary>
		/// Fetch item using the <see cref="IEntityAdapter"/>.
		/// </summary>
		/// <param name="adapter">An initialized <see cref="IEntityAdapter"/> to obtain access to the database.</param>
		/// <param name="iD">A (non-nullable) int primary key field value.</param>
		/// <param name="uncommittedSnapshot">If set to true, data not committed
		/// by other users may be read from the database.</param>
		/// <returns>The KundenmanagerItem instance.</returns>
		public static KundenmanagerItem Fetch(IEntityAdapter adapter, int iD, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Single-column key, so at most one rule matches.
			parameters.AddClauseParameter(IDFieldID, iD);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetch an item using the <see cref="IEntityAdapter"/>> based on the specified query criteria.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> to obtain generic database access.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> holding the query parameters (WHERE clause) for this query.</param>
		/// <returns>The fetched item or null if no item was found for the specified criteria.</returns>
		public static KundenmanagerItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Null when no rule has this ID.
			return adapter.Fetch<KundenmanagerItem>(parameters);
		}

		/// <summary>
		/// Delete the specified item using the provided <see cref="IEntityAdapter"/>.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to obtain generic database access.</param>
		/// <param name="iD">The item to be deleted.</param>
		/// <returns>A boolean value, indicating whether the item could be deleted.</returns>
		public static bool Delete(IEntityAdapter adapter, int iD)
		{
			// Only ID is set because it alone identifies the row to delete.
			KundenmanagerItem item = new KundenmanagerItem();
			item.ID = iD;
			// False signals a failed delete; no exception is raised here.
			return adapter.TryDelete(item).IsSucceeded;
		}
	
		#endregion


		#region Overriden Methods

		/// <summary>
		/// Prepare the specified child as needed just
		/// before it is getting attached to this 
		/// <see cref="Renlarex.OfficeLine.Data.Entities.IEntityItem"/>.
		/// </summary>
		/// <param name="childEntity">The <see cref="Renlarex.OfficeLine.Data.Entities.IEntityItem"/> that is getting
		/// attached to this instance.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}

	#endregion

	#region KundenmanagerSet

	/// <summary>
	/// Represents a strongly typed collection of <see cref="KundenmanagerItem"/> objects.
	/// </summary>
	[Serializable()]
	public class KundenmanagerSet : EntitySet<KundenmanagerItem>
	{

		#region Constructors


		public KundenmanagerSet() : base() {}


		#endregion

		#region Properties

		/// <summary>
		/// Get a <see cref="System.Type"/> object that represents the type of the <see cref="Renlarex.OfficeLine.Data.Entities.EntityItem"/>
		/// that is represented by this instance.
		/// </summary>
		public override Type EntityType { get { return(typeof(KundenmanagerItem)); } }

		#endregion

		#region Static Methods

		/// <summary>
		/// Fetch set using the <see cref="IEntityAdapter"/> to obtain
		/// access to the database.
		/// </summary>
		/// <param name="adapter">An initialized <see cref="IEntityAdapter"/> to obtain
		/// access to the database.</param>
		/// <param name="mandant">A (non-nullable) short field value.</param>
		/// <returns>An instance of <see cref="KundenmanagerSet"/> that
		/// contains all records matching the query.</returns>
		public static KundenmanagerSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetch set using the <see cref="IEntityAdapter"/> to obtain
		/// access to the database.
		/// </summary>
		/// <param name="adapter">An initialized <see cref="IEntityAdapter"/> to obtain
		/// access to the database.</param>
		/// <param name="mandant">A (non-nullable) short field value.</param>
		/// <param name="uncommittedSnapshot">If set to true, data not committed
		/// by other users may be read from the database.</param>
		/// <returns>An instance of <see cref="KundenmanagerSet"/> that
		/// contains all records matching the query.</returns>
		public static KundenmanagerSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on the nullable Mandant column, so rules with Mandant null are not in the
			// result.
			parameters.AddClauseParameter(KundenmanagerItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}



		/// <summary>
		/// Fetch set using the <see cref="IEntityAdapter"/> to obtain
		/// access to the database.
		/// </summary>
		/// <param name="adapter">An initialized <see cref="IEntityAdapter"/> to obtain
		/// access to the database.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> holding the query parameters (WHERE clause) for this query.</param>
		/// <returns>An instance of <see cref="KundenmanagerSet"/> that
		/// contains all records matching the query.</returns>
		public static KundenmanagerSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KundenmanagerSet>(parameters);
		}

		#endregion

		#region Custom Property Methods	

		/// <summary>
		/// Find an item in this set by its primary key.
		/// </summary>
		/// <param name="iD">The primary key value of the item.</param>
		/// <returns>The item or null, if no such item was found.</returns>
		public KundenmanagerItem FindItem(int iD)
		{
			// Searches only the loaded rules by ID; null when absent.
			return FindFirst(KundenmanagerItem.IDFieldID, iD);
		}

		
		#endregion		
	}
	
	#endregion
}
