using System;
using System.Data;
using System.Data.SqlClient;
using System.Data.SqlTypes;

using Renlarex.Core;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a single item for the ArchivVKPosChargen entity.
	/// </summary>
	[Serializable]
	public class ArchivVKPosChargenItem : EntityItem
	{		
		#region Constructors
		/// <summary>
		/// Creates a new instance of the ArchivVKPosChargenItem class.
		/// </summary>
		public ArchivVKPosChargenItem() : base()
		{
		}
		
		/// <summary>
		/// Creates a new instance of the ArchivVKPosChargenItem class.
		/// </summary>
		public ArchivVKPosChargenItem(int aenderungsNr, int belPosID, int belPosStID, int platzID, string charge, short mandant, int bestandsID) : base()
		{
			// Together these seven values form the key. Fetch, Delete and FindItem all expect the
			// same seven values.
			this.AenderungsNr = aenderungsNr;
			this.BelPosID = belPosID;
			this.BelPosStID = belPosStID;
			this.PlatzID = platzID;
			this.Charge = charge;
			this.Mandant = mandant;
			this.BestandsID = bestandsID;
		}
		
		/// <summary>
		/// Creates a new instance of the ArchivVKPosChargenItem class.
		/// </summary>
		public ArchivVKPosChargenItem(ArchivVKPosChargenItem source) : base()
		{
			// Copies the field values from the source item through the base class instead of
			// assigning each property here.
			base.Clone(source);
		}
		#endregion
		
		#region Public Constants
		/// <summary>
		/// The AenderungsNr field ID.
		/// </summary>
		public const string AenderungsNrFieldID = "AenderungsNr";

		/// <summary>
		/// The BelPosID field ID.
		/// </summary>
		public const string BelPosIDFieldID = "BelPosID";

		/// <summary>
		/// The BelPosStID field ID.
		/// </summary>
		public const string BelPosStIDFieldID = "BelPosStID";
		
		/// <summary>
		/// The PlatzID field ID.
		/// </summary>
		public const string PlatzIDFieldID = "PlatzID";
		
		/// <summary>
		/// The Charge field ID.
		/// </summary>
		public const string ChargeFieldID = "Charge";
		
		/// <summary>
		/// The Mandant field ID.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// The BestandsID field ID.
		/// </summary>
		public const string BestandsIDFieldID = "BestandsID";
				
		/// <summary>
		/// The Menge field ID.
		/// </summary>
		public const string MengeFieldID = "Menge";
		
		/// <summary>
		/// The KZBestandBuchen field ID.
		/// </summary>
		public const string KZBestandBuchenFieldID = "KZBestandBuchen";
		
		/// <summary>
		/// The MengeLPGebucht field ID.
		/// </summary>
		public const string MengeLPGebuchtFieldID = "MengeLPGebucht";
		
		/// <summary>
		/// The Timestamp field ID.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		
		#region Public Properties
		/// <summary>
		/// The AenderungsNr
		/// </summary>
		public int AenderungsNr {
			get { return this.GetInt32(AenderungsNrFieldID); }
			set { this[AenderungsNrFieldID] = value; }
		}


		/// <summary>
		/// The BelPosID
		/// </summary>
		public int BelPosID {
			get { return this.GetInt32(BelPosIDFieldID); }
			set { this[BelPosIDFieldID] = value; }
		}


		/// <summary>
		/// The BelPosStID
		/// </summary>
		public int BelPosStID {
			get { return this.GetInt32(BelPosStIDFieldID); }
			set { this[BelPosStIDFieldID] = value; }
		}


		/// <summary>
		/// The PlatzID
		/// </summary>
		public int PlatzID {
			get { return this.GetInt32(PlatzIDFieldID); }
			set { this[PlatzIDFieldID] = value; }
		}


		/// <summary>
		/// The Charge
		/// </summary>
		public string Charge {
			get { return this.GetString(ChargeFieldID); }
			set { this[ChargeFieldID] = value; }
		}


		/// <summary>
		/// The Mandant
		/// </summary>
		public short Mandant {
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// The BestandsID
		/// </summary>
		public int BestandsID {
			get { return this.GetInt32(BestandsIDFieldID); }
			set { this[BestandsIDFieldID] = value; }
		}

		/// <summary>
		/// The Menge
		/// </summary>
		public decimal? Menge {
			// Null stays null here, so a missing quantity can be told apart from a stored zero.
			get { return this.GetNullableDecimal(MengeFieldID); }
			set { this[MengeFieldID] = value; }
		}


		/// <summary>
		/// Returns the non-null value of Menge or default(decimal) if the Menge is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal MengeValue {
			// Reads the same field as Menge, but a null quantity comes back as 0, so it can't be
			// told apart from a stored zero.
			get { return this.GetDecimal(MengeFieldID); }
		}


		/// <summary>
		/// The KZBestandBuchen
		/// </summary>
		public bool KZBestandBuchen {
			// Any nonzero stored value reads as true; only 0 reads as false.
			get { return Convert.ToBoolean(this.GetInt16(KZBestandBuchenFieldID)); }
			set { 
			   if(value) {
				   // The flag is written as -1 for true, not 1; other code reading the raw column
				   // may expect -1.
				   this[KZBestandBuchenFieldID] = (short)-1;
			   } else {
				   this[KZBestandBuchenFieldID] = (short)0;
			   }
			}
		}


		/// <summary>
		/// The MengeLPGebucht
		/// </summary>
		public decimal? MengeLPGebucht {
			// Null stays null, so a quantity that was never booked is kept apart from one booked
			// as zero.
			get { return this.GetNullableDecimal(MengeLPGebuchtFieldID); }
			set { this[MengeLPGebuchtFieldID] = value; }
		}


		/// <summary>
		/// Returns the non-null value of MengeLPGebucht or default(decimal) if the MengeLPGebucht is null.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal MengeLPGebuchtValue {
			// A null booked quantity reads as 0 here, so use MengeLPGebucht where null and zero
			// must be told apart.
			get { return this.GetDecimal(MengeLPGebuchtFieldID); }
		}



		/// <summary>
		/// The Timestamp
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp {
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}


		#endregion
		

		#region Overridden Properties
		/// <inheritdoc/>
		public override Type EntityType {
			get {
				return typeof(ArchivVKPosChargenItem);				
			}
		}
		#endregion
		
		/// <summary>
		/// Creates a new instance of the ArchivVKPosChargenItem class using the specified IEntityAdapter instance.
		/// </summary>	
		public static ArchivVKPosChargenItem Create(IEntityAdapter adapter, int aenderungsNr, int belPosID, int belPosStID, int platzID, string charge, short mandant, int bestandsID)
		{	
			// The item is only created in memory and bound to the adapter; nothing is written
			// until the adapter saves it.
			return new ArchivVKPosChargenItem(aenderungsNr, belPosID, belPosStID, platzID, charge, mandant, bestandsID){Adapter = adapter};
		}		
		
		/// <summary>
		/// Loads an instance of the ArchivVKPosChargenItem class.
		/// </summary>	
		public static ArchivVKPosChargenItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belPosID, int belPosStID, int platzID, string charge, short mandant, int bestandsID)
		{	
			return Fetch(adapter, aenderungsNr, belPosID, belPosStID, platzID, charge, mandant, bestandsID, false);
		}
		
		/// <summary>
		/// Loads an instance of the ArchivVKPosChargenItem class.
		/// </summary>	
		public static ArchivVKPosChargenItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belPosID, int belPosStID, int platzID, string charge, short mandant, int bestandsID, bool uncommittedSnapshot)
		{	
			QueryParameterList parameters = new QueryParameterList();			
			parameters.UncommittedSnapshot = uncommittedSnapshot; 		
			// Every key field becomes a clause, so a single wrong value, including a null or
			// different-case batch, finds no row.
			parameters.AddClauseParameter(AenderungsNrFieldID, aenderungsNr);
			parameters.AddClauseParameter(BelPosIDFieldID, belPosID);
			parameters.AddClauseParameter(BelPosStIDFieldID, belPosStID);
			parameters.AddClauseParameter(PlatzIDFieldID, platzID);
			parameters.AddClauseParameter(ChargeFieldID, charge);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(BestandsIDFieldID, bestandsID);
			
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Loads an instance of the ArchivVKPosChargenItem class.
		/// </summary>	
		public static ArchivVKPosChargenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// What comes back when no row matches depends on the adapter.
			return adapter.Fetch<ArchivVKPosChargenItem>(parameters);			
		}
		
		/// <summary>
		/// Deletes an existing entity item.
		/// </summary>		
		public static bool Delete(IEntityAdapter adapter, int aenderungsNr, int belPosID, int belPosStID, int platzID, string charge, short mandant, int bestandsID)
		{
			// A bare item holding only the key is enough for the delete, so no existing row has to
			// be loaded first.
			ArchivVKPosChargenItem item = new ArchivVKPosChargenItem(aenderungsNr, belPosID, belPosStID, platzID, charge, mandant, bestandsID);
			// Returns false instead of throwing when the adapter reports the delete as failed.
			return adapter.TryDelete(item).IsSucceeded;
		}
			
		#region Protected Methods			
		/// <inheritdoc/>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{		
			//Empty, since this entity does not contain child entities.
		}
		#endregion
		
	}
}
