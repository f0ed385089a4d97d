#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Collections.Generic;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;


	/// <summary>
	/// Represents Item of entity <see cref="PpsKapGruppenItem"/>. 
	/// </summary>
	[Serializable]
	public class PpsKapGruppenItem : EntityItem
	{


		#region Constants

		/// <summary>
		/// Represents the name of the field <see cref="Mandant"/>.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Represents the name of the field <see cref="KapGruppe"/>.
		/// </summary>
		public const string KapGruppeFieldID = "KapGruppe";
		
		/// <summary>
		/// Represents the name of the field <see cref="Bezeichnung1"/>.
		/// </summary>
		public const string Bezeichnung1FieldID = "Bezeichnung1";
		
		/// <summary>
		/// Represents the name of the field <see cref="Bezeichnung2"/>.
		/// </summary>
		public const string Bezeichnung2FieldID = "Bezeichnung2";
		
		/// <summary>
		/// Represents the name of the field <see cref="Matchcode"/>.
		/// </summary>
		public const string MatchcodeFieldID = "Matchcode";
		
		/// <summary>
		/// Represents the name of the field <see cref="Memo"/>.
		/// </summary>
		public const string MemoFieldID = "Memo";
		
		/// <summary>
		/// Represents the name of the field <see cref="Aktiv"/>.
		/// </summary>
		public const string AktivFieldID = "Aktiv";
		
		/// <summary>
		/// Represents the name of the field <see cref="Timestamp"/>.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		
		#endregion Constants
	
	
		#region Constructors
		
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKapGruppenItem"/> class.
		/// </summary>
		public PpsKapGruppenItem(): base()
		{
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKapGruppenItem"/> class.
		/// </summary>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <param name="kapGruppe">Value for field <see cref="KapGruppe"/>.</param>
		public PpsKapGruppenItem(short mandant, string kapGruppe): this()
		{
			// Both key fields are written through the indexer, so an item built here already
			// carries its full key for fetch, delete or child linking.
			this.Mandant = mandant;
			this.KapGruppe = kapGruppe;
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKapGruppenItem"/> class.
		/// </summary>
		/// <param name="source">Entity to create copy from.</param>
		public PpsKapGruppenItem(PpsKapGruppenItem source)
		{
			// Clone copies the source's field values; the new item is not attached to any adapter
			// unless Clone itself does so.
			this.Clone(source);
		}
		
		#endregion Constructors
		
		
		#region Properties
		
		/// <summary>
		/// Gets or sets the value of the field <c>Mandant</c>.
		/// </summary>
		public short Mandant 
		{
			get { return GetInt16(MandantFieldID); }
			// The cast keeps the stored value an Int16, matching what GetInt16 reads back.
			set { this[MandantFieldID] = (short)value; }
		}
		
		
		/// <summary>
		/// Gets or sets the value of the field <c>KapGruppe</c>.
		/// </summary>
		public string KapGruppe 
		{
			// KapGruppe is a key field and is read with GetString rather than GetNullableString,
			// unlike the descriptive text fields.
			get { return GetString(KapGruppeFieldID); }
			set { this[KapGruppeFieldID] = value; }
		}
		
		
		/// <summary>
		/// Gets or sets the value of the field <c>Bezeichnung1</c>.
		/// </summary>
		public string Bezeichnung1 
		{
			// GetNullableString is used here so a missing description can come back as null; the
			// matching Value property reads the same field through GetString.
			get { return GetNullableString(Bezeichnung1FieldID); }
			set { this[Bezeichnung1FieldID] = value; }
		}
		

		/// <summary>
		/// Gets the value of the field <c>Bezeichnung1</c>.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string Bezeichnung1Value 
		{
			// Same field as Bezeichnung1 but read through GetString, for callers that want the
			// non-nullable accessor.
			get { return GetString(Bezeichnung1FieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value of the field <c>Bezeichnung2</c>.
		/// </summary>
		public string Bezeichnung2 
		{
			get { return GetNullableString(Bezeichnung2FieldID); }
			set { this[Bezeichnung2FieldID] = value; }
		}
		

		/// <summary>
		/// Gets the value of the field <c>Bezeichnung2</c>.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string Bezeichnung2Value 
		{
			get { return GetString(Bezeichnung2FieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value of the field <c>Matchcode</c>.
		/// </summary>
		public string Matchcode 
		{
			get { return GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the value of the field <c>Matchcode</c>.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string MatchcodeValue 
		{
			get { return GetString(MatchcodeFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value of the field <c>Memo</c>.
		/// </summary>
		public string Memo 
		{
			get { return GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the value of the field <c>Memo</c>.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string MemoValue 
		{
			get { return GetString(MemoFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value of the field <c>Aktiv</c>.
		/// </summary>
		public bool Aktiv
		{
			// Any non-zero stored value reads as true, so both -1 and 1 count as active.
			get { return Convert.ToBoolean(GetInt16(AktivFieldID)); }
			set {
				// True is stored as -1 and false as 0; code or queries that compare the column
				// with 1 will not match rows written here.
				if (value) {
					this[AktivFieldID] = (short)-1;
				} else {
					this[AktivFieldID] = (short)0;
				}
			}
		}
		
		/// <summary>
		/// Gets or sets the value of the field <c>Timestamp</c>.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp 
		{
			// Timestamp is hidden from data binding and browsing; it is carried along with the row
			// rather than edited.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the type of the entity this item represents.
		/// </summary>
		public override Type EntityType {
			get { return typeof(PpsKapGruppenItem); }
		}
		
		#endregion Properties
	
	
		#region Methods
		
		#region Create Methods
		
		/// <summary>
		/// Creates new instance of <see cref="PpsKapGruppenItem"/>.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <param name="kapGruppe">Value for field <see cref="KapGruppe"/>.</param>
		/// <returns>Returns newly created instance of <see cref="PpsKapGruppenItem"/>.</returns>
		public static PpsKapGruppenItem Create(IEntityAdapter adapter, short mandant, string kapGruppe)
		{
			// The adapter is attached after construction so the new item can later be saved or
			// deleted through it; nothing is written to the store here.
			PpsKapGruppenItem item = new PpsKapGruppenItem(mandant, kapGruppe);
			item.Adapter = adapter;
			return item;
		}
		
		#endregion Create Methods
		
		
		#region Fetch Methods
		
		/// <summary>
		/// Fetches the <see cref="PpsKapGruppenItem"/> with the specified key.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <param name="kapGruppe">Value for field <see cref="KapGruppe"/>.</param>
		/// <returns>Instance of <see cref="PpsKapGruppenItem"/> or null, if source row not found.</returns>
		public static PpsKapGruppenItem Fetch(IEntityAdapter adapter, short mandant, string kapGruppe)
		{
			// Defaults to a normal read that honours locks.
			return Fetch(adapter, mandant, kapGruppe, false);
		}
	
		/// <summary>
		/// Fetches the <see cref="PpsKapGruppenItem"/> with the specified key.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <param name="kapGruppe">Value for field <see cref="KapGruppe"/>.</param>
		/// <param name="uncommittedSnapshot">Set this to true to ignore any locks.</param>		/// <returns>Instance of <see cref="PpsKapGruppenItem"/> or null, if source row not found.</returns>
		public static PpsKapGruppenItem Fetch(IEntityAdapter adapter, short mandant, string kapGruppe, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			
			// When true, the read ignores locks and may return uncommitted data.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// Both key fields become clause parameters, so the lookup matches on company and
			// capacity group together.
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(KapGruppeFieldID, kapGruppe);
			
			return Fetch(adapter, parameters);
		}
	
		/// <summary>
		/// Fetch the <see cref="PpsKapGruppenItem"/> with the specified parameters.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="parameters">List of query parameters.</param>
		/// <returns>Instance of <see cref="PpsKapGruppenItem"/> or null, if source row not found.</returns>
		public static PpsKapGruppenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns null when no row matches the parameters.
			return adapter.Fetch<PpsKapGruppenItem>(parameters);	
		}
		
		#endregion Fetch Methods
	
		
		#region Delete Methods
		
		/// <summary>
		/// Tries to delete <see cref="PpsKapGruppenItem"/> with the specified key.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <param name="kapGruppe">Value for field <see cref="KapGruppe"/>.</param>
		/// <returns>
		/// <c>true</c> if source row was successfully deleted, <c>false</c> otherwise.
		/// </returns>
		public static bool Delete(IEntityAdapter adapter, short mandant, string kapGruppe)
		{
			// Only the key fields are set on this temporary item, which is enough for TryDelete to
			// identify the row; the Timestamp is left unset.
			PpsKapGruppenItem currentItem = new PpsKapGruppenItem(mandant, kapGruppe);
			var status = adapter.TryDelete(currentItem);
			// Failure is reported as false and not thrown, so callers must check the result.
			return (status.IsSucceeded);
		}
		
		#endregion Delete Methods
		#endregion Methods
		
		
		#region Relationship Methods
		/// <summary>
		/// Capacity groups have no child sets to keep in step with the parent key, so this override
		/// is empty.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{

		}
		#endregion Relationship Methods
	}
}
