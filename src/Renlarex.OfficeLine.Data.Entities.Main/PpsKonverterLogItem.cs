#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Collections.Generic;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;


	/// <summary>
	/// Represents Item of entity <see cref="PpsKonverterLogItem"/>. 
	/// </summary>
	[Serializable]
	public class PpsKonverterLogItem : EntityItem
	{


		#region Constants

		/// <summary>
		/// Represents the name of the field <see cref="LogID"/>.
		/// </summary>
		public const string LogIDFieldID = "LogID";

		/// <summary>
		/// Represents the name of the field <see cref="Mandant"/>.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Represents the name of the field <see cref="Konvertertyp"/>.
		/// </summary>
		public const string KonvertertypFieldID = "Konvertertyp";
		
		/// <summary>
		/// Represents the name of the field <see cref="Konvertername"/>.
		/// </summary>
		public const string KonverternameFieldID = "Konvertername";
		
		/// <summary>
		/// Represents the name of the field <see cref="Benutzer"/>.
		/// </summary>
		public const string BenutzerFieldID = "Benutzer";
		
		/// <summary>
		/// Represents the name of the field <see cref="DatumZeit"/>.
		/// </summary>
		public const string DatumZeitFieldID = "DatumZeit";
		
		/// <summary>
		/// Represents the name of the field <see cref="Fehlercode"/>.
		/// </summary>
		public const string FehlercodeFieldID = "Fehlercode";
		
		/// <summary>
		/// Represents the name of the field <see cref="Fehlertext"/>.
		/// </summary>
		public const string FehlertextFieldID = "Fehlertext";
		
		/// <summary>
		/// Represents the name of the field <see cref="Funktion"/>.
		/// </summary>
		public const string FunktionFieldID = "Funktion";
		
		/// <summary>
		/// Represents the name of the field <see cref="Timestamp"/>.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		
		#endregion Constants
	
	
		#region Constructors
		
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKonverterLogItem"/> class.
		/// </summary>
		public PpsKonverterLogItem(): base()
		{
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKonverterLogItem"/> class.
		/// </summary>
		/// <param name="logID">Value for field <see cref="LogID"/>.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		public PpsKonverterLogItem(int logID, short mandant): this()
		{
			// LogID and Mandant together form the key; the same LogID may exist under another
			// company.
			this.LogID = logID;
			this.Mandant = mandant;
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKonverterLogItem"/> class.
		/// </summary>
		/// <param name="source">Entity to create copy from.</param>
		public PpsKonverterLogItem(PpsKonverterLogItem source)
		{
			// Copies field values from the source log entry.
			this.Clone(source);
		}
		
		#endregion Constructors
		
		
		#region Properties
		
		/// <summary>
		/// Gets or sets the value of the field <c>LogID</c>.
		/// </summary>
		public int LogID 
		{
			get { return GetInt32(LogIDFieldID); }
			set { this[LogIDFieldID] = (int)value; }
		}
		
		
		/// <summary>
		/// Gets or sets the value of the field <c>Mandant</c>.
		/// </summary>
		public short Mandant 
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = (short)value; }
		}
		
		
		/// <summary>
		/// Gets or sets the value of the field <c>Konvertertyp</c>.
		/// </summary>
		public string Konvertertyp 
		{
			// Konvertertyp is read with GetString, while Konvertername is nullable in the log, so
			// an entry can have a type and no name.
			get { return GetString(KonvertertypFieldID); }
			set { this[KonvertertypFieldID] = value; }
		}
		
		
		/// <summary>
		/// Gets or sets the value of the field <c>Konvertername</c>.
		/// </summary>
		public string Konvertername 
		{
			get { return GetNullableString(KonverternameFieldID); }
			set { this[KonverternameFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the value of the field <c>Konvertername</c>.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string KonverternameValue 
		{
			get { return GetString(KonverternameFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value of the field <c>Benutzer</c>.
		/// </summary>
		public string Benutzer 
		{
			get { return GetNullableString(BenutzerFieldID); }
			set { this[BenutzerFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the value of the field <c>Benutzer</c>.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string BenutzerValue 
		{
			get { return GetString(BenutzerFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value of the field <c>DatumZeit</c>.
		/// </summary>
		public Nullable<DateTime> DatumZeit 
		{
			// DatumZeit can be null; DatumZeitValue reads the same field as a plain DateTime.
			get { return GetNullableDateTime(DatumZeitFieldID); }
			set { this[DatumZeitFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the value of the field <c>DatumZeit</c>.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public DateTime DatumZeitValue 
		{
			get { return GetDateTime(DatumZeitFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value of the field <c>Fehlercode</c>.
		/// </summary>
		public Nullable<Int32> Fehlercode 
		{
			// Fehlercode can be null; FehlercodeValue reads it as a plain Int32.
			get { return GetNullableInt32(FehlercodeFieldID); }
			set { this[FehlercodeFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the value of the field <c>Fehlercode</c>.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public Int32 FehlercodeValue 
		{
			get { return GetInt32(FehlercodeFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value of the field <c>Fehlertext</c>.
		/// </summary>
		public string Fehlertext 
		{
			get { return GetNullableString(FehlertextFieldID); }
			set { this[FehlertextFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the value of the field <c>Fehlertext</c>.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string FehlertextValue 
		{
			get { return GetString(FehlertextFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value of the field <c>Funktion</c>.
		/// </summary>
		public string Funktion 
		{
			get { return GetNullableString(FunktionFieldID); }
			set { this[FunktionFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the value of the field <c>Funktion</c>.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string FunktionValue 
		{
			get { return GetString(FunktionFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value of the field <c>Timestamp</c>.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp 
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the type of the entity this item represents.
		/// </summary>
		public override Type EntityType {
			get { return typeof(PpsKonverterLogItem); }
		}
		
		#endregion Properties
	
	
		#region Methods
		
		#region Create Methods
		
		/// <summary>
		/// Creates new instance of <see cref="PpsKonverterLogItem"/>.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="logID">Value for field <see cref="LogID"/>.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <returns>Returns newly created instance of <see cref="PpsKonverterLogItem"/>.</returns>
		public static PpsKonverterLogItem Create(IEntityAdapter adapter, int logID, short mandant)
		{
			// The caller must supply LogID because nothing in this class assigns it.
			PpsKonverterLogItem item = new PpsKonverterLogItem(logID, mandant);
			item.Adapter = adapter;
			return item;
		}
		
		#endregion Create Methods
		
		
		#region Fetch Methods
		
		/// <summary>
		/// Fetches the <see cref="PpsKonverterLogItem"/> with the specified key.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="logID">Value for field <see cref="LogID"/>.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <returns>Instance of <see cref="PpsKonverterLogItem"/> or null, if source row not found.</returns>
		public static PpsKonverterLogItem Fetch(IEntityAdapter adapter, int logID, short mandant)
		{
			// Defaults to a read that honours locks.
			return Fetch(adapter, logID, mandant, false);
		}
	
		/// <summary>
		/// Fetches the <see cref="PpsKonverterLogItem"/> with the specified key.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="logID">Value for field <see cref="LogID"/>.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <param name="uncommittedSnapshot">Set this to true to ignore any locks.</param>		/// <returns>Instance of <see cref="PpsKonverterLogItem"/> or null, if source row not found.</returns>
		public static PpsKonverterLogItem Fetch(IEntityAdapter adapter, int logID, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			
			// True makes the read ignore locks.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			parameters.AddClauseParameter(LogIDFieldID, logID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			
			return Fetch(adapter, parameters);
		}
	
		/// <summary>
		/// Fetch the <see cref="PpsKonverterLogItem"/> with the specified parameters.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="parameters">List of query parameters.</param>
		/// <returns>Instance of <see cref="PpsKonverterLogItem"/> or null, if source row not found.</returns>
		public static PpsKonverterLogItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns null when no log entry matches.
			return adapter.Fetch<PpsKonverterLogItem>(parameters);	
		}
		
		#endregion Fetch Methods
	
		
		#region Delete Methods
		
		/// <summary>
		/// Tries to delete <see cref="PpsKonverterLogItem"/> with the specified key.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="logID">Value for field <see cref="LogID"/>.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <returns>
		/// <c>true</c> if source row was successfully deleted, <c>false</c> otherwise.
		/// </returns>
		public static bool Delete(IEntityAdapter adapter, int logID, short mandant)
		{
			// Key-only item used to locate the entry for deletion.
			PpsKonverterLogItem currentItem = new PpsKonverterLogItem(logID, mandant);
			var status = adapter.TryDelete(currentItem);
			// Failure is returned as false and not thrown.
			return (status.IsSucceeded);
		}
		
		#endregion Delete Methods
		#endregion Methods
		
		
		#region Relationship Methods
		/// <summary>
		/// Log entries have no children, so there is nothing to update.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{

		}
		#endregion Relationship Methods
	}
}
