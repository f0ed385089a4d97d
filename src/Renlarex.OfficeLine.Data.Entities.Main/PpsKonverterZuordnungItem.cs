#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Collections.Generic;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;


	/// <summary>
	/// Represents Item of entity <see cref="PpsKonverterZuordnungItem"/>. 
	/// </summary>
	[Serializable]
	public class PpsKonverterZuordnungItem : EntityItem
	{


		#region Constants

		/// <summary>
		/// Represents the name of the field <see cref="Konvertername"/>.
		/// </summary>
		public const string KonverternameFieldID = "Konvertername";

		/// <summary>
		/// Represents the name of the field <see cref="Konvertertyp"/>.
		/// </summary>
		public const string KonvertertypFieldID = "Konvertertyp";

		/// <summary>
		/// Represents the name of the field <see cref="ImportserverId"/>.
		/// </summary>
		public const string ImportserverIdFieldID = "ImportserverId";

		/// <summary>
		/// Represents the name of the field <see cref="Mandant"/>.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		
		/// <summary>
		/// Represents the name of the field <see cref="Dateiname"/>.
		/// </summary>
		public const string DateinameFieldID = "Dateiname";
		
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
		/// Initializes a new instance of the <see cref="PpsKonverterZuordnungItem"/> class.
		/// </summary>
		public PpsKonverterZuordnungItem(): base()
		{
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKonverterZuordnungItem"/> class.
		/// </summary>
		/// <param name="konvertertyp">Value for field <see cref="Konvertertyp"/>.</param>
		/// <param name="konvertername">Value for field <see cref="Konvertername"/>.</param>
		/// <param name="importserverId">Value for field <see cref="ImportserverId"/>.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		public PpsKonverterZuordnungItem(string konvertertyp, string konvertername, int importserverId, short mandant): this()
		{
			// Konvertertyp comes before Konvertername in these parameters, the reverse of
			// PpsKonverterItem; swapping the arguments still compiles because both are strings.
			this.Konvertertyp = konvertertyp;
			this.Konvertername = konvertername;
			this.ImportserverId = importserverId;
			this.Mandant = mandant;
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKonverterZuordnungItem"/> class.
		/// </summary>
		/// <param name="source">Entity to create copy from.</param>
		public PpsKonverterZuordnungItem(PpsKonverterZuordnungItem source)
		{
			// Copies field values from the source assignment.
			this.Clone(source);
		}
		
		#endregion Constructors
		
		
		#region Properties
		
		/// <summary>
		/// Gets or sets the value of the field <c>Konvertername</c>.
		/// </summary>
		public string Konvertername 
		{
			get { return GetString(KonverternameFieldID); }
			set { this[KonverternameFieldID] = value; }
		}
		
		
		/// <summary>
		/// Gets or sets the value of the field <c>Konvertertyp</c>.
		/// </summary>
		public string Konvertertyp 
		{
			get { return GetString(KonvertertypFieldID); }
			set { this[KonvertertypFieldID] = value; }
		}
		
		
		/// <summary>
		/// Gets or sets the value of the field <c>ImportserverId</c>.
		/// </summary>
		public int ImportserverId 
		{
			get { return GetInt32(ImportserverIdFieldID); }
			set { this[ImportserverIdFieldID] = (int)value; }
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
		/// Gets or sets the value of the field <c>Dateiname</c>.
		/// </summary>
		public string Dateiname 
		{
			// Dateiname can be null; DateinameValue reads the same field through GetString.
			get { return GetNullableString(DateinameFieldID); }
			set { this[DateinameFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the value of the field <c>Dateiname</c>.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string DateinameValue 
		{
			get { return GetString(DateinameFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value of the field <c>Aktiv</c>.
		/// </summary>
		public bool Aktiv
		{
			// Any non-zero value reads as active.
			get { return Convert.ToBoolean(GetInt16(AktivFieldID)); }
			set {
				// True is stored as -1 and false as 0.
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
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the type of the entity this item represents.
		/// </summary>
		public override Type EntityType {
			get { return typeof(PpsKonverterZuordnungItem); }
		}
		
		#endregion Properties
	
	
		#region Methods
		
		#region Create Methods
		
		/// <summary>
		/// Creates new instance of <see cref="PpsKonverterZuordnungItem"/>.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="konvertertyp">Value for field <see cref="Konvertertyp"/>.</param>
		/// <param name="konvertername">Value for field <see cref="Konvertername"/>.</param>
		/// <param name="importserverId">Value for field <see cref="ImportserverId"/>.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <returns>Returns newly created instance of <see cref="PpsKonverterZuordnungItem"/>.</returns>
		public static PpsKonverterZuordnungItem Create(IEntityAdapter adapter, string konvertertyp, string konvertername, int importserverId, short mandant)
		{
			// Builds the assignment with its four-part key in type, name order and binds the
			// adapter.
			PpsKonverterZuordnungItem item = new PpsKonverterZuordnungItem(konvertertyp, konvertername, importserverId, mandant);
			item.Adapter = adapter;
			return item;
		}
		
		#endregion Create Methods
		
		
		#region Fetch Methods
		
		/// <summary>
		/// Fetches the <see cref="PpsKonverterZuordnungItem"/> with the specified key.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="konvertertyp">Value for field <see cref="Konvertertyp"/>.</param>
		/// <param name="konvertername">Value for field <see cref="Konvertername"/>.</param>
		/// <param name="importserverId">Value for field <see cref="ImportserverId"/>.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <returns>Instance of <see cref="PpsKonverterZuordnungItem"/> or null, if source row not found.</returns>
		public static PpsKonverterZuordnungItem Fetch(IEntityAdapter adapter, string konvertertyp, string konvertername, int importserverId, short mandant)
		{
			// Defaults to a read that honours locks.
			return Fetch(adapter, konvertertyp, konvertername, importserverId, mandant, false);
		}
	
		/// <summary>
		/// Fetches the <see cref="PpsKonverterZuordnungItem"/> with the specified key.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="konvertertyp">Value for field <see cref="Konvertertyp"/>.</param>
		/// <param name="konvertername">Value for field <see cref="Konvertername"/>.</param>
		/// <param name="importserverId">Value for field <see cref="ImportserverId"/>.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <param name="uncommittedSnapshot">Set this to true to ignore any locks.</param>		/// <returns>Instance of <see cref="PpsKonverterZuordnungItem"/> or null, if source row not found.</returns>
		public static PpsKonverterZuordnungItem Fetch(IEntityAdapter adapter, string konvertertyp, string konvertername, int importserverId, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			
			// True makes the read ignore locks.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// All four key parts are required, so an assignment is unique per converter, import
			// server and company.
			parameters.AddClauseParameter(KonvertertypFieldID, konvertertyp);
			parameters.AddClauseParameter(KonverternameFieldID, konvertername);
			parameters.AddClauseParameter(ImportserverIdFieldID, importserverId);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			
			return Fetch(adapter, parameters);
		}
	
		/// <summary>
		/// Fetch the <see cref="PpsKonverterZuordnungItem"/> with the specified parameters.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="parameters">List of query parameters.</param>
		/// <returns>Instance of <see cref="PpsKonverterZuordnungItem"/> or null, if source row not found.</returns>
		public static PpsKonverterZuordnungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns null when no assignment matches.
			return adapter.Fetch<PpsKonverterZuordnungItem>(parameters);	
		}
		
		#endregion Fetch Methods
	
		
		#region Delete Methods
		
		/// <summary>
		/// Tries to delete <see cref="PpsKonverterZuordnungItem"/> with the specified key.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="konvertertyp">Value for field <see cref="Konvertertyp"/>.</param>
		/// <param name="konvertername">Value for field <see cref="Konvertername"/>.</param>
		/// <param name="importserverId">Value for field <see cref="ImportserverId"/>.</param>
		/// <param name="mandant">Value for field <see cref="Mandant"/>.</param>
		/// <returns>
		/// <c>true</c> if source row was successfully deleted, <c>false</c> otherwise.
		/// </returns>
		public static bool Delete(IEntityAdapter adapter, string konvertertyp, string konvertername, int importserverId, short mandant)
		{
			// Key-only item, built in type, name order, used to locate the row for deletion.
			PpsKonverterZuordnungItem currentItem = new PpsKonverterZuordnungItem(konvertertyp, konvertername, importserverId, mandant);
			var status = adapter.TryDelete(currentItem);
			// A failed delete returns false and does not throw.
			return (status.IsSucceeded);
		}
		
		#endregion Delete Methods
		#endregion Methods
		
		
		#region Relationship Methods
		/// <summary>
		/// Assignments have no children, so there is nothing to update.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{

		}
		#endregion Relationship Methods
	}
}
