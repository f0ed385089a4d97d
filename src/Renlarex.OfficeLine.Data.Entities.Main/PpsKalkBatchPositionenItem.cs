using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a single PpsKalkBatchPositionenItem entity instance.
	/// </summary>
	[Serializable()]
	public class PpsKalkBatchPositionenItem : EntityItem
	{

		#region FieldID constant definitions

		/// <summary>
		/// The unique identifier for the KalkulationsId field.
		/// </summary>
		public const string KalkulationsIdFieldID = "KalkulationsId";

		/// <summary>
		/// The unique identifier for the Ressourcenliste field.
		/// </summary>
		public const string RessourcenlisteFieldID = "Ressourcenliste";

		/// <summary>
		/// The unique identifier for the Variante field.
		/// </summary>
		public const string VarianteFieldID = "Variante";

		/// <summary>
		/// The unique identifier for the Mandant field.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// The unique identifier for the Matchcode field.
		/// </summary>
		public const string MatchcodeFieldID = "Matchcode";

		/// <summary>
		/// The unique identifier for the Menge field.
		/// </summary>
		public const string MengeFieldID = "Menge";

		/// <summary>
		/// The unique identifier for the VkPreis field.
		/// </summary>
		public const string VkPreisFieldID = "VkPreis";

		/// <summary>
		/// The unique identifier for the VkPreisOld field.
		/// </summary>
		public const string VkPreisOldFieldID = "VkPreisOld";

		/// <summary>
		/// The unique identifier for the KEK field.
		/// </summary>
		public const string KEKFieldID = "KEK";

		/// <summary>
		/// The unique identifier for the KEKOld field.
		/// </summary>
		public const string KEKOldFieldID = "KEKOld";

		/// <summary>
		/// The unique identifier for the LEK field.
		/// </summary>
		public const string LEKFieldID = "LEK";

		/// <summary>
		/// The unique identifier for the LEKOld field.
		/// </summary>
		public const string LEKOldFieldID = "LEKOld";

		/// <summary>
		/// The unique identifier for the AuspraegungID field.
		/// </summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";

		/// <summary>
		/// The unique identifier for the Timestamp field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
                
		#endregion

		#region Constructors

		/// <summary>
		/// Initializes a new empty instance of the <see cref="PpsKalkBatchPositionenItem"/> class.
		/// </summary>
		public PpsKalkBatchPositionenItem()
		{}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKalkBatchPositionenItem"/> class.
		/// </summary>
		/// <param name="kalkulationsId">An initial value for the KalkulationsId property.</param>
		/// <param name="ressourcenliste">An initial value for the Ressourcenliste property.</param>
		/// <param name="variante">An initial value for the Variante property.</param>
		/// <param name="mandant">An initial value for the Mandant property.</param>
		/// <param name="auspraegungID">An initial value for the AuspraegungID property.</param>
		public PpsKalkBatchPositionenItem(int kalkulationsId, string ressourcenliste, short variante, short mandant, int auspraegungID)
		{
			// Five fields together form the key of a line, and all are needed by Fetch and Delete.
			this.KalkulationsId = kalkulationsId;
			// Ressourcenliste is a key part and is not nullable here, unlike most strings in these
			// records.
			this.Ressourcenliste = ressourcenliste;
			this.Variante = variante;
			this.Mandant = mandant;
			// AuspraegungID is part of the key, so lines differing only by it are distinct
			// records.
			this.AuspraegungID = auspraegungID;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKalkBatchPositionenItem"/> class as a
		/// copy of the specified source instance.
		/// </summary>
		/// <param name="source">The source instance to copy.</param>
		public PpsKalkBatchPositionenItem(PpsKalkBatchPositionenItem source)
		{
			// Unlike the other copy constructors no key field is reset, so the copy keeps the
			// source's full key and saving it as new will collide unless a key part is changed
			// first.
			base.Clone(source); // Clone all standard EntityItem state
		}

		#endregion

		#region Data field properties

		/// <summary>
		/// Gets or sets the KalkulationsId field value.
		/// </summary>
		/// <value>The KalkulationsId value.</value>
		public int KalkulationsId
		{
			get { return this.GetInt32(KalkulationsIdFieldID); }
			
			set { this[KalkulationsIdFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the Ressourcenliste field value.
		/// </summary>
		/// <value>The Ressourcenliste value.</value>
		public string Ressourcenliste
		{
			// Uses the non-null reader because the field is a key part.
			get { return this.GetString(RessourcenlisteFieldID); }
			
			set { this[RessourcenlisteFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the Variante field value.
		/// </summary>
		/// <value>The Variante value.</value>
		public short Variante
		{
			get { return this.GetInt16(VarianteFieldID); }
			
			set { this[VarianteFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the Mandant field value.
		/// </summary>
		/// <value>The Mandant value.</value>
		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			
			set { this[MandantFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the Matchcode field value.
		/// </summary>
		/// <value>The Matchcode value.</value>
		public string Matchcode
		{
			get { return this.GetNullableString(MatchcodeFieldID); }
			
			set { this[MatchcodeFieldID] = value; }
		}

		/// <summary>
		/// Gets the Matchcode field value, or a default value if null.
		/// </summary>
		/// <value>The Matchcode value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public string MatchcodeValue
		{
			get { return this.GetString(MatchcodeFieldID); }
		}

		/// <summary>
		/// Gets or sets the Menge field value.
		/// </summary>
		/// <value>The Menge value.</value>
		public decimal Menge
		{
			// Menge and the price fields here are not nullable; an unset field reads as 0.
			get { return this.GetDecimal(MengeFieldID); }
			
			set { this[MengeFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the VkPreis field value.
		/// </summary>
		/// <value>The VkPreis value.</value>
		public decimal VkPreis
		{
			get { return this.GetDecimal(VkPreisFieldID); }
			
			set { this[VkPreisFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the VkPreisOld field value.
		/// </summary>
		/// <value>The VkPreisOld value.</value>
		public decimal VkPreisOld
		{
			// The Old fields sit beside their current values, so each keeps its own number;
			// setting VkPreis does not change VkPreisOld.
			get { return this.GetDecimal(VkPreisOldFieldID); }
			
			set { this[VkPreisOldFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the KEK field value.
		/// </summary>
		/// <value>The KEK value.</value>
		public decimal KEK
		{
			get { return this.GetDecimal(KEKFieldID); }
			
			set { this[KEKFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the KEKOld field value.
		/// </summary>
		/// <value>The KEKOld value.</value>
		public decimal KEKOld
		{
			get { return this.GetDecimal(KEKOldFieldID); }
			
			set { this[KEKOldFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the LEK field value.
		/// </summary>
		/// <value>The LEK value.</value>
		public decimal LEK
		{
			get { return this.GetDecimal(LEKFieldID); }
			
			set { this[LEKFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the LEKOld field value.
		/// </summary>
		/// <value>The LEKOld value.</value>
		public decimal LEKOld
		{
			get { return this.GetDecimal(LEKOldFieldID); }
			
			set { this[LEKOldFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the AuspraegungID field value.
		/// </summary>
		/// <value>The AuspraegungID value.</value>
		public int AuspraegungID
		{
			get { return this.GetInt32(AuspraegungIDFieldID); }
			
			set { this[AuspraegungIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the Timestamp field value.
		/// </summary>
		/// <value>The Timestamp value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public Byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			    
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region IEntityItem Members

		/// <summary>
		/// Gets the <see cref="Type"/> of this <see cref="IEntityItem"/> implementation.
		/// </summary>
		/// <value>Always returns <see cref="Type"/> for the typeof(<see cref="PpsKalkBatchPositionenItem"/>).</value>
		/// <remarks>Used internally to simplify type comparison during data population.</remarks>
		public override Type EntityType
		{
			// Tells the adapter which class to create for each line row.
			get { return typeof(PpsKalkBatchPositionenItem); }
		}

		#endregion

		#region Static Fetch methods

		/// <summary>
		/// Creates a new PpsKalkBatchPositionenItem instance and sets the Adapter reference
		/// of the instance to the specified adapter.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to use.</param>
		/// <param name="kalkulationsId">The KalkulationsId value.</param>
		/// <param name="ressourcenliste">The Ressourcenliste value.</param>
		/// <param name="variante">The Variante value.</param>
		/// <param name="mandant">The Mandant value.</param>
		/// <param name="auspraegungID">The AuspraegungID value.</param>
		/// <returns>A new <see cref="PpsKalkBatchPositionenItem"/> instance.</returns>
		public static PpsKalkBatchPositionenItem Create(IEntityAdapter adapter, int kalkulationsId, string ressourcenliste, short variante, short mandant, int auspraegungID)
		{
			// All five key parts are set; prices and quantity start at their defaults.
			PpsKalkBatchPositionenItem item = new PpsKalkBatchPositionenItem(kalkulationsId, ressourcenliste, variante, mandant, auspraegungID);
			item.Adapter = adapter; // Set context reference

			return item;
		}
		
		/// <summary>
		/// Fetches a PpsKalkBatchPositionenItem instance from the database using the specified ID.
		/// </summary>
		/// <remarks>
		/// This method is typically used to compose client-side populate methods.
		/// </remarks>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to use.</param>
		/// <param name="kalkulationsId">The KalkulationsId value.</param>
		/// <param name="ressourcenliste">The Ressourcenliste value.</param>
		/// <param name="variante">The Variante value.</param>
		/// <param name="mandant">The Mandant value.</param>
		/// <param name="auspraegungID">The AuspraegungID value.</param>
		/// <returns>The <see cref="PpsKalkBatchPositionenItem"/> instance if found, otherwise <see langword="null"/>.</returns>
		public static PpsKalkBatchPositionenItem Fetch(IEntityAdapter adapter, int kalkulationsId, string ressourcenliste, short variante, short mandant, int auspraegungID)
		{
			// Defaults to a normal read without the uncommitted snapshot.
			return PpsKalkBatchPositionenItem.Fetch(adapter, kalkulationsId, ressourcenliste, variante, mandant, auspraegungID, false);
		}

		/// <summary>
		/// Fetches a PpsKalkBatchPositionenItem instance from the database using the specified ID.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to use.</param>
		/// <param name="kalkulationsId">The KalkulationsId value.</param>
		/// <param name="ressourcenliste">The Ressourcenliste value.</param>
		/// <param name="variante">The Variante value.</param>
		/// <param name="mandant">The Mandant value.</param>
		/// <param name="auspraegungID">The AuspraegungID value.</param>
		/// <param name="uncommittedSnapshot">Use uncommitted snapshot isolation</param> 
		/// <returns>The <see cref="PpsKalkBatchPositionenItem"/> instance if found, otherwise <see langword="null"/>.</returns>
		public static PpsKalkBatchPositionenItem Fetch(IEntityAdapter adapter, int kalkulationsId, string ressourcenliste, short variante, short mandant, int auspraegungID, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// Every key part is matched, so at most one line is expected.
			parameters.AddClauseParameter(KalkulationsIdFieldID, kalkulationsId);
			parameters.AddClauseParameter(RessourcenlisteFieldID, ressourcenliste);
			parameters.AddClauseParameter(VarianteFieldID, variante);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(AuspraegungIDFieldID, auspraegungID);

			return PpsKalkBatchPositionenItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a PpsKalkBatchPositionenItem instance from the database using the specified query parameters.
		/// </summary>
		/// <remarks>
		/// This method serves as a generic fetch method for all parameter-based fetches.
		/// </remarks>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to use.</param>
		/// <param name="parameters">The <see cref="QueryParameterList"/> used to fetch the entity.</param>
		/// <returns>The <see cref="PpsKalkBatchPositionenItem"/> instance if found, otherwise <see langword="null"/>.</returns>
		public static PpsKalkBatchPositionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns null when no line matches.
			return adapter.Fetch<PpsKalkBatchPositionenItem>(parameters);
		}

		/// <summary>
		/// Deletes the PpsKalkBatchPositionenItem entity from the database that has the specified ID.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to use.</param>
		/// <param name="kalkulationsId">The KalkulationsId value.</param>
		/// <param name="ressourcenliste">The Ressourcenliste value.</param>
		/// <param name="variante">The Variante value.</param>
		/// <param name="mandant">The Mandant value.</param>
		/// <param name="auspraegungID">The AuspraegungID value.</param>
		/// <returns><see langword="true"/> if a instance was found and deleted, otherwise <see langword="false"/>.</returns>
		public static bool Delete(IEntityAdapter adapter, int kalkulationsId, string ressourcenliste, short variante, short mandant, int auspraegungID)
		{
			// A key-only item names the row to delete; its other fields are not loaded.
			PpsKalkBatchPositionenItem item = new PpsKalkBatchPositionenItem(kalkulationsId, ressourcenliste, variante, mandant, auspraegungID);
			// False covers both a missing line and a failed delete.
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion

		#region Override methods
		/// <summary>
		/// Provides custom data-binding implementation.
		/// </summary>
		/// <remarks>This method supports the infrastructure, and should not be called from source code.</remarks>
		/// <param name="childEntity">A <see cref="IEntityItem"/> in the domain to update.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}
