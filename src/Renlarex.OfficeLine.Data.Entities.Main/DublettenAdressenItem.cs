namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Xml.Serialization;
	using System.Runtime;
	using System.Runtime.Serialization.Formatters.Binary;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;
	
	
	/// <summary>
	/// The DublettenAdressenItem class is a EntityItem.
	/// </summary>
	[Serializable]
	public class DublettenAdressenItem : EntityItem
	{
		#region Fields

		/// <summary>
		/// Identifies Adresse column.
		/// </summary>
		public const string AdresseFieldID = "Adresse";

		/// <summary>
		/// Identifies Mandant column.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Identifies Name column.
		/// </summary>
		public const string NameFieldID = "Name";

		/// <summary>
		/// Identifies PLZ column.
		/// </summary>
		public const string PLZFieldID = "PLZ";

		/// <summary>
		/// Identifies Ort column.
		/// </summary>
		public const string OrtFieldID = "Ort";

		/// <summary>
		/// Identifies Strasse column.
		/// </summary>
		public const string StrasseFieldID = "Strasse";

		/// <summary>
		/// Identifies Hausnummer column.
		/// </summary>
		public const string HausnummerFieldID = "Hausnummer";

		/// <summary>
		/// Identifies Ansprechpartner column.
		/// </summary>
		public const string AnsprechpartnerFieldID = "Ansprechpartner";

		/// <summary>
		/// Identifies Telefon column.
		/// </summary>
		public const string TelefonFieldID = "Telefon";

		/// <summary>
		/// Identifies Telefax column.
		/// </summary>
		public const string TelefaxFieldID = "Telefax";

		/// <summary>
		/// Identifies Mobilfunk column.
		/// </summary>
		public const string MobilfunkFieldID = "Mobilfunk";

		/// <summary>
		/// Identifies Vorwahl column.
		/// </summary>
		public const string VorwahlFieldID = "Vorwahl";

		/// <summary>
		/// Identifies Status column.
		/// </summary>
		public const string StatusFieldID = "Status";

		/// <summary>
		/// Identifies NormName column.
		/// </summary>
		public const string NormNameFieldID = "NormName";

		/// <summary>
		/// Identifies NormAnsprechpartner column.
		/// </summary>
		public const string NormAnsprechpartnerFieldID = "NormAnsprechpartner";

		/// <summary>
		/// Identifies NormStrasse column.
		/// </summary>
		public const string NormStrasseFieldID = "NormStrasse";

		/// <summary>
		/// Identifies Land column.
		/// </summary>
		public const string LandFieldID = "Land";

		/// <summary>
		/// Identifies KHKTimestamp column.
		/// </summary>
		public const string KHKTimestampFieldID = "ELBELORTimestamp";

		/// <summary>
		/// Identifies Timestamp column.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors
		
		/// <summary>
		/// Initializes a new instance of the <see cref="DublettenAdressenItem"/> class.
		/// </summary>
		public DublettenAdressenItem()
		{ 
		}


		/// <summary>
		/// Initializes a new instance of the <see cref="DublettenAdressenItem"/> class.		/// </summary>
		/// <param name="adresse">Adresse value of Adresse property.</param>
		/// <param name="mandant">Mandant value of Mandant property.</param>
		public DublettenAdressenItem(int adresse, short mandant)
		{
			// The address and the company together form the key, so the same address number can
			// appear once for each company.
			Adresse = adresse;
			Mandant = mandant;
		}


		/// <summary>
		/// Initializes a new instance of the <see cref="DublettenAdressenItem"/> class.
		/// </summary>
		/// <param name="source">The source.</param>
		public DublettenAdressenItem(DublettenAdressenItem source)
		{
			// Every column is copied from the source, key included, so the copy refers to the same
			// row.
			Clone(source);	
		}
		
		#endregion

		#region Columns

		/// <summary>
		/// Gets or sets the value of the Adresse.
		/// </summary>
		public int Adresse
		{
			// Adresse is the first key column.
			get { return GetInt32(AdresseFieldID); }
			set { this[AdresseFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the Mandant.
		/// </summary>
		public short Mandant
		{
			// Mandant is the company the row belongs to; the set's Fetch also filters on it.
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the Name.
		/// </summary>
		public string Name
		{
			// This returns null when the column holds no value; NameValue reads the same column
			// through GetString.
			get { return GetNullableString(NameFieldID); }
			set { this[NameFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Name.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string NameValue
		{
			// This reads the same column as Name, for callers that do not want to handle null.
			get { return GetString(NameFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of the PLZ.
		/// </summary>
		public string PLZ
		{
			get { return GetNullableString(PLZFieldID); }
			set { this[PLZFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the PLZ.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string PLZValue
		{
			get { return GetString(PLZFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of the Ort.
		/// </summary>
		public string Ort
		{
			get { return GetNullableString(OrtFieldID); }
			set { this[OrtFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Ort.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string OrtValue
		{
			get { return GetString(OrtFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of the Strasse.
		/// </summary>
		public string Strasse
		{
			get { return GetNullableString(StrasseFieldID); }
			set { this[StrasseFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Strasse.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string StrasseValue
		{
			get { return GetString(StrasseFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of the Hausnummer.
		/// </summary>
		public string Hausnummer
		{
			get { return GetNullableString(HausnummerFieldID); }
			set { this[HausnummerFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Hausnummer.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string HausnummerValue
		{
			get { return GetString(HausnummerFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of the Ansprechpartner.
		/// </summary>
		public string Ansprechpartner
		{
			get { return GetNullableString(AnsprechpartnerFieldID); }
			set { this[AnsprechpartnerFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Ansprechpartner.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string AnsprechpartnerValue
		{
			get { return GetString(AnsprechpartnerFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of the Telefon.
		/// </summary>
		public string Telefon
		{
			get { return GetNullableString(TelefonFieldID); }
			set { this[TelefonFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Telefon.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string TelefonValue
		{
			get { return GetString(TelefonFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of the Telefax.
		/// </summary>
		public string Telefax
		{
			get { return GetNullableString(TelefaxFieldID); }
			set { this[TelefaxFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Telefax.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string TelefaxValue
		{
			get { return GetString(TelefaxFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of the Mobilfunk.
		/// </summary>
		public string Mobilfunk
		{
			get { return GetNullableString(MobilfunkFieldID); }
			set { this[MobilfunkFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Mobilfunk.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string MobilfunkValue
		{
			get { return GetString(MobilfunkFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of the Vorwahl.
		/// </summary>
		public string Vorwahl
		{
			get { return GetNullableString(VorwahlFieldID); }
			set { this[VorwahlFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Vorwahl.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string VorwahlValue
		{
			get { return GetString(VorwahlFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of the Status.
		/// </summary>
		public Nullable<short> Status
		{
			// This returns null when no status is stored.
			get { return GetNullableInt16(StatusFieldID); }
			set { this[StatusFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Status.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short StatusValue
		{
			// This reads the same column as Status but as a plain short.
			get { return GetInt16(StatusFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of the NormName.
		/// </summary>
		public string NormName
		{
			// This is stored separately from Name; nothing here fills it in from Name, so callers
			// must keep the two in step.
			get { return GetNullableString(NormNameFieldID); }
			set { this[NormNameFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the NormName.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string NormNameValue
		{
			get { return GetString(NormNameFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of the NormAnsprechpartner.
		/// </summary>
		public string NormAnsprechpartner
		{
			get { return GetNullableString(NormAnsprechpartnerFieldID); }
			set { this[NormAnsprechpartnerFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the NormAnsprechpartner.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string NormAnsprechpartnerValue
		{
			get { return GetString(NormAnsprechpartnerFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of the NormStrasse.
		/// </summary>
		public string NormStrasse
		{
			get { return GetNullableString(NormStrasseFieldID); }
			set { this[NormStrasseFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the NormStrasse.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string NormStrasseValue
		{
			get { return GetString(NormStrasseFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of the Land.
		/// </summary>
		public string Land
		{
			get { return GetNullableString(LandFieldID); }
			set { this[LandFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Land.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string LandValue
		{
			get { return GetString(LandFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of the KHKTimestamp.
		/// </summary>
		public byte[] KHKTimestamp
		{
			// This is a second timestamp column, separate from Timestamp; unlike Timestamp it is
			// visible to data binding.
			get { return GetBytes(KHKTimestampFieldID); }
			set { this[KHKTimestampFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the KHKTimestamp.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public byte[] KHKTimestampValue
		{
			// This returns exactly the same value as KHKTimestamp, since both read the same
			// column.
			get { return GetBytes(KHKTimestampFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of the Timestamp.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// The row version is hidden from data binding.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
				
		#endregion
		
		#region EntityItem overrides

		/// <summary>
		/// Gets the type of the items.
		/// </summary>
		public override System.Type EntityType
		{
			// The adapter uses this type to choose the table and the columns.
			get { return typeof(DublettenAdressenItem); }
		}


		#endregion

		#region	Helper methods

		/// <summary>
		/// Creates a new instance of <strong>DublettenAdressenItem</strong>.
		/// </summary>
		/// <param name="adapter">The EntityAdapter instance to associate the new entity with.</param>
		/// <param name="adresse">Adresse value of Adresse property.</param>
		/// <param name="mandant">Mandant value of Mandant property.</param>
		/// <returns>A new <strong>DublettenAdressenItem</strong> instance.</returns>
		public static DublettenAdressenItem Create(IEntityAdapter adapter, int adresse, short mandant)
		{
			// The item is only built here and tied to the adapter; nothing is saved at this point.
			return new DublettenAdressenItem(adresse, mandant) {Adapter = adapter};
		}


		/// <summary>
		/// Fetches a DublettenAdressenItem of type <strong>DublettenAdressenItem</strong>.
		/// </summary>
		/// <param name="adapter">The EntityAdapter instance to fetch the entity from.</param>
		/// <param name="adresse">Adresse value of Adresse property to be used when fetching.</param>
		/// <param name="mandant">Mandant value of Mandant property to be used when fetching.</param>
		/// <returns>A new DublettenAdressenItem instance with the content of the first found entity if any; otherwise <strong>null</strong>.</returns>
		public static DublettenAdressenItem Fetch(IEntityAdapter adapter, int adresse, short mandant)
		{
			// The default is a normal read, without the snapshot isolation level.
			return Fetch(adapter, adresse, mandant, false);
		}


		/// <summary>
		/// Fetches a DublettenAdressenItem of type <strong>DublettenAdressenItem</strong>.
		/// </summary>
		/// <param name="adapter">The EntityAdapter instance to fetch the entity from.</param>
		/// <param name="adresse">Adresse value of Adresse property to be used when fetching.</param>
		/// <param name="mandant">Mandant value of Mandant property to be used when fetching.</param>
		/// <param name="uncommittedSnapshot">Indicates if the snapshot isolation level should be used when executing the SQL statement.</param>
		/// <returns>A new DublettenAdressenItem instance with the content of the first found entity if any; otherwise <strong>null</strong>.</returns>
		public static DublettenAdressenItem Fetch(IEntityAdapter adapter, int adresse, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameterList = new QueryParameterList();
			queryParameterList.UncommittedSnapshot = uncommittedSnapshot;
			// Both key parts are matched, so an address belonging to another company is not
			// returned.
			queryParameterList.AddClauseParameter(DublettenAdressenItem.AdresseFieldID, adresse);
			queryParameterList.AddClauseParameter(DublettenAdressenItem.MandantFieldID, mandant);
			return Fetch(adapter, queryParameterList);
		}


		/// <summary>
		/// Fetches a DublettenAdressenItem with the given type of items.
		/// </summary>
		/// <param name="adapter">The EntityAdapter instance to fetch the entity from.</param>
		/// <param name="parameters">The parameters used when fetching the entity.</param>
		/// <returns>A new DublettenAdressenItem instance of type <strong>DublettenAdressenItem</strong> with the content of the first found entity if any; otherwise <strong>null</strong>.</returns>
		public static DublettenAdressenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// This returns null when no row matches.
			return adapter.Fetch<DublettenAdressenItem>(parameters);
		}


		/// <summary>
		/// Tries to delete the DublettenAdressenItem ans its children from the database.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> instance to use when deleting data.</param>
		/// <param name="adresse">Adresse value of Adresse property</param>
		/// <param name="mandant">Mandant value of Mandant property</param>
		/// <returns>True if successful; otherwise false.</returns>
		public static bool Delete(IEntityAdapter adapter, int adresse, short mandant)
		{
			// An item holding only the key is enough for the delete.
			DublettenAdressenItem entity = new DublettenAdressenItem(adresse, mandant);
			
			// A failure is returned as false instead of being thrown.
			return adapter.TryDelete(entity).IsSucceeded;
		}

		#endregion

		#region Unsupported EntityItem/IEntityItem overrides

			
		/// <summary>
		/// Updates the parent fields of the item using the given parent item.
		/// </summary>
		/// <param name="childEntity">The child entity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{ 
		}
		#endregion
	}
}
