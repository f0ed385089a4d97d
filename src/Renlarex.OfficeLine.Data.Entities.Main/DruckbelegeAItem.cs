namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using System.Linq;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core;
	using Renlarex.Core.Data;
	using Renlarex.Core.ComponentModel;
	using Renlarex.Core.Diagnostics;

	/// <summary>EntityItem of Druckbelege_A</summary>
	[Serializable()]
	public class DruckbelegeAItem : EntityItem
	{
		#region FieldIDs
		
/// <summary>Field ID for Typ</summary>
		public const string TypFieldID = "Typ";

/// <summary>Field ID for Druckbeleg</summary>
		public const string DruckbelegFieldID = "Druckbeleg";

/// <summary>Field ID for Bezeichnung</summary>
		public const string BezeichnungFieldID = "Bezeichnung";

/// <summary>Field ID for Report</summary>
		public const string ReportFieldID = "Report";

/// <summary>Field ID for PartnerId</summary>
		public const string PartnerIdFieldID = "PartnerId";

/// <summary>Field ID for LoesungId</summary>
		public const string LoesungIdFieldID = "LoesungId";

/// <summary>Field ID for Option</summary>
		public const string OptionFieldID = "Option";

/// <summary>Field ID for Timestamp</summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion
		
		#region Constructors
		/// <summary>
		/// Parameterless constructor for the data layer; key fields stay unset.
		/// </summary>
		public DruckbelegeAItem() {}
		
/// <summary>Creates a new <see cref="DruckbelegeAItem"/> instance.</summary>
		public DruckbelegeAItem(System.Int16 druckbeleg, System.Int16 typ) :
			base()
		{
// Druckbeleg and Typ together form the key; the constructor takes Druckbeleg first even though Typ
// is declared first.
this.Druckbeleg = druckbeleg;
			this.Typ = typ;
		}
		
/// <summary>Create a new instance of <see cref="DruckbelegeAItem"/> based on another instance.</summary>
		public DruckbelegeAItem(DruckbelegeAItem source) : base()
		{
			// Copies field values from the source; the Adapter is not included.
			Clone(source);
		}
		#endregion


		#region Public Properties

/// <summary>
/// <para>Gets or sets the value for Typ. Not Nullable.</para>
/// </summary>
		public System.Int16 Typ
		{
			get { return base.GetInt16(TypFieldID); }
			set { this[TypFieldID] = value; }
		}
		
/// <summary>
/// <para>Gets or sets the value for Druckbeleg. Not Nullable.</para>
/// </summary>
		public System.Int16 Druckbeleg
		{
			get { return base.GetInt16(DruckbelegFieldID); }
			set { this[DruckbelegFieldID] = value; }
		}
		
/// <summary>
/// <para>Gets or sets the value for Bezeichnung. Nullable.</para>
/// </summary>
		public System.String Bezeichnung
		{
			get { return base.GetNullableString(BezeichnungFieldID); }
			set { this[BezeichnungFieldID] = value; }
		}

/// <summary>Readonly version of <see cref="Bezeichnung"/></summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String BezeichnungValue
		{
			get { return base.GetString(BezeichnungFieldID); }
		}
		
/// <summary>
/// <para>Gets or sets the value for Report. Nullable.</para>
/// </summary>
		public System.String Report
		{
			get { return base.GetNullableString(ReportFieldID); }
			set { this[ReportFieldID] = value; }
		}

/// <summary>Readonly version of <see cref="Report"/></summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String ReportValue
		{
			get { return base.GetString(ReportFieldID); }
		}
		
/// <summary>
/// <para>Gets or sets the value for PartnerId. Nullable.</para>
/// </summary>
		public System.String PartnerId
		{
			get { return base.GetNullableString(PartnerIdFieldID); }
			set { this[PartnerIdFieldID] = value; }
		}

/// <summary>Readonly version of <see cref="PartnerId"/></summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String PartnerIdValue
		{
			get { return base.GetString(PartnerIdFieldID); }
		}
		
/// <summary>
/// <para>Gets or sets the value for LoesungId. Nullable.</para>
/// </summary>
		public System.String LoesungId
		{
			get { return base.GetNullableString(LoesungIdFieldID); }
			set { this[LoesungIdFieldID] = value; }
		}

/// <summary>Readonly version of <see cref="LoesungId"/></summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String LoesungIdValue
		{
			get { return base.GetString(LoesungIdFieldID); }
		}
		
/// <summary>
/// <para>Gets or sets the value for Option. Nullable.</para>
/// </summary>
		public System.Int16? Option
		{
			// Option is nullable; OptionValue reads the same field as a plain Int16.
			get { return base.GetNullableInt16(OptionFieldID); }
			set { this[OptionFieldID] = value; }
		}

/// <summary>Readonly version of <see cref="Option"/></summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int16 OptionValue
		{
			get { return base.GetInt16(OptionFieldID); }
		}

/// <summary>
/// <para>Gets or sets the value for Timestamp. Not Nullable.</para>
/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Byte[] Timestamp
		{
			get { return base.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion
		
		/// <summary>
		/// <para>Gets the Type of the Entity</para>
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(DruckbelegeAItem); }
		}
		
		#region Create
		/// <summary>
		/// <para>Assigns the <paramref name="adapter"/> and initializes the <see cref="DruckbelegeAItem"/> with new values. They were not saved until you call <see cref="EntityItem.TryUpdate()"/>.</para>
		/// </summary>
		public static DruckbelegeAItem Create(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, System.Int16 druckbeleg, System.Int16 typ) 
		{
			// The argument order is Druckbeleg then Typ; swapping two Int16 values compiles but
			// addresses another row.
			return new DruckbelegeAItem(druckbeleg, typ) {Adapter = adapter};
		}
		#endregion
		
		#region Fetch

		/// <summary>
		/// <para>Fetches an instance of <see cref="DruckbelegeAItem"/> from the Database by its Primary Key.</para>
		/// </summary>
		public static DruckbelegeAItem Fetch(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, System.Int16 druckbeleg, System.Int16 typ) 
		{
			// The default overload reads committed data only.
			return Fetch(adapter, druckbeleg, typ, false);
			
		}
		/// <summary>
		/// <para>Fetches an instance of <see cref="DruckbelegeAItem"/> from the Database by its Primary Key.</para>
		/// </summary>
		public static DruckbelegeAItem Fetch(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, System.Int16 druckbeleg, System.Int16 typ, Boolean uncommittedSnapshot) 
		{
			var parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Both key fields are needed to identify one print document.
			parameters.AddClauseParameter(global::Renlarex.OfficeLine.Data.Entities.Main.DruckbelegeAItem.DruckbelegFieldID, druckbeleg);
			parameters.AddClauseParameter(global::Renlarex.OfficeLine.Data.Entities.Main.DruckbelegeAItem.TypFieldID, typ);
			
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// <para>Loads * a single Instance of <see cref="DruckbelegeAItem"/> by executing query with the given <paramref name="parameters"/>.</para>
		/// </summary>
		public static DruckbelegeAItem Fetch(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, global::Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			// The result for a missing row depends on the adapter.
			return adapter.Fetch<DruckbelegeAItem>(parameters);
		}
		#endregion Fetch

		#region Delete

		/// <summary>
		/// <para>Deletes an instance of <see cref="DruckbelegeAItem"/> from the Database by its Primary Key.
		/// <para>use <see cref="EntityItem.MarkAsDeleted"/> to mark an instance of <see cref="DruckbelegeAItem"/> to be deleted on commit changes</para></para>
		/// </summary>
		/// <returns>true if delete is succeeded. Otherwise false.</returns>
		public static bool Delete(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, System.Int16 druckbeleg, System.Int16 typ) 
		{
			// A key-only item is enough for the delete; no fetch is made first.
			var item = new DruckbelegeAItem(druckbeleg, typ);
			// Returns false when the adapter reports the delete as not succeeded.
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion
		
		/// <summary> 
		/// <para>Updates the data of associated child entities of <paramref name="childEntity"/>.</para> 
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

	}
}
