/*
 * Represents one material planning line whose values live as named fields in the EntityItem base,
 * identified by the three fields Projektnummer, ID and Mandant. Properties read through typed
 * getters and write through the base indexer using the field ID constants, and the static Create,
 * Fetch and Delete helpers pass their work to an IEntityAdapter. The Plan and Soll price fields,
 * the editor fields and the date fields are stored as independent values, and nothing here derives
 * one from another. When this item is a child of ProjekteItem, that class's UpdateConstrainedData
 * overwrites its Mandant and Projektnummer.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class ProjekteMaterialplanungItem : EntityItem
	{
		#region Field Constants
		/// <summary>
		/// The three key fields come first, and Fetch adds them as clause parameters in this same
		/// order: Projektnummer, ID, Mandant.
		/// </summary>
		public const string ProjektnummerFieldID = "Projektnummer";
		public const string IDFieldID = "ID";
		public const string MandantFieldID = "Mandant";
		public const string ArtikelgruppeFieldID = "Artikelgruppe";
		public const string HauptartikelgruppeFieldID = "Hauptartikelgruppe";
		public const string VaterartikelgruppeFieldID = "Vaterartikelgruppe";
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string AuspraegungIDFieldID = "AuspraegungID";
		public const string MengeLagerFieldID = "MengeLager";
		public const string PlanEinzelpreisEKFieldID = "PlanEinzelpreisEK";
		public const string PlanEinzelpreisVKFieldID = "PlanEinzelpreisVK";
		public const string PlanGesamtpreisEKFieldID = "PlanGesamtpreisEK";
		public const string PlanGesamtpreisVKFieldID = "PlanGesamtpreisVK";
		public const string SollEinzelpreisEKFieldID = "SollEinzelpreisEK";
		public const string SollEinzelpreisVKFieldID = "SollEinzelpreisVK";
		public const string SollGesamtpreisEKFieldID = "SollGesamtpreisEK";
		public const string SollGesamtpreisVKFieldID = "SollGesamtpreisVK";
		public const string PlanBearbeitetVonFieldID = "PlanBearbeitetVon";
		public const string PlanBearbeitetAmFieldID = "PlanBearbeitetAm";
		public const string SollBearbeitetVonFieldID = "SollBearbeitetVon";
		public const string SollBearbeitetAmFieldID = "SollBearbeitetAm";
		public const string BedarfsterminFieldID = "Bedarfstermin";
		public const string DispoStapelFieldID = "DispoStapel";
		public const string DispoPosIDFieldID = "DispoPosID";
		public const string DispoErstelltAmFieldID = "DispoErstelltAm";
		public const string DispoErstelltVonFieldID = "DispoErstelltVon";
		public const string MemoFieldID = "Memo";
		public const string TimestampFieldID = "Timestamp";
		#endregion
		
		#region Constructors
		public ProjekteMaterialplanungItem()
		{
		}
		
		/// <summary>
		/// Key arguments run Projektnummer, ID, Mandant, unlike ProjekteItem's Mandant-first order.
		/// A short converts implicitly to Int32 and small integer literals fit either parameter, so
		/// swapped literals compile without error: Create(adapter, "P1", 1, 5) sets ID 1 and
		/// Mandant 5.
		/// </summary>
		public ProjekteMaterialplanungItem(string projektnummer, Int32 iD, short mandant)
		{
			this.Projektnummer = projektnummer;
			this.ID = iD;
			this.Mandant = mandant;
		}
		
		public ProjekteMaterialplanungItem(ProjekteMaterialplanungItem source)
		{
			// ID is set to 0 after Clone has filled this item from the source, so the copy never
			// carries the source's ID. No other field is reset.
			this.Clone(source);
			this.ID = 0;
		}
		#endregion
		
		
		
		#region Custom Validation and Calculation Code
		//Use this region to add custom code for validation or calculations.
		#endregion
		
		#region Delete and Fetch Methods
		public static ProjekteMaterialplanungItem Create(IEntityAdapter adapter, string projektnummer, Int32 iD, short mandant)
		{
			// Only constructs the item with the adapter attached; no adapter call is made here.
			return new ProjekteMaterialplanungItem(projektnummer, iD, mandant) {Adapter = adapter};
		}
		
		public static ProjekteMaterialplanungItem Fetch(IEntityAdapter adapter, string projektnummer, Int32 iD, short mandant)
		{
			// Defaults uncommittedSnapshot to false.
			return ProjekteMaterialplanungItem.Fetch(adapter, projektnummer, iD, mandant, false);
		}

		public static ProjekteMaterialplanungItem Fetch(IEntityAdapter adapter, string projektnummer, Int32 iD, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ProjektnummerFieldID, projektnummer);
			// ID joins Projektnummer and Mandant as a clause parameter, so the filter names one
			// planning line's full key rather than only the project's key.
			parameters.AddClauseParameter(IDFieldID, iD);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return ProjekteMaterialplanungItem.Fetch(adapter, parameters);
		}

		public static ProjekteMaterialplanungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Accepts any QueryParameterList, which allows filters beyond the key. How no match or
			// several matches are handled is up to the adapter.
			return adapter.Fetch<ProjekteMaterialplanungItem>(parameters);
		}

		public static bool Delete(IEntityAdapter adapter, string projektnummer, Int32 iD, short mandant)
		{
			// Built from the key alone and never fetched, so TryDelete receives an item with no
			// Timestamp or other data. Only the IsSucceeded flag of the result is returned.
			ProjekteMaterialplanungItem deleteItem = new ProjekteMaterialplanungItem(projektnummer, iD, mandant);
			return adapter.TryDelete(deleteItem).IsSucceeded;
		}

		#endregion
		
		#region Public Properties
		//Projektnummer
		public string Projektnummer
		{
			get
			{
				return this.GetString(ProjektnummerFieldID);
			}
			set
			{
				this[ProjektnummerFieldID] = value;
			}
		}

		//ID
		public Int32 ID
		{
			get
			{
				// ID is a plain Int32 read through GetInt32 with no nullable variant, like the
				// other two key fields.
				return this.GetInt32(IDFieldID);
			}
			set
			{
				this[IDFieldID] = value;
			}
		}

		//Mandant
		public short Mandant
		{
			get
			{
				return this.GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		//Artikelgruppe
		public string Artikelgruppe
		{
			get
			{
				// Artikelgruppe, Hauptartikelgruppe and Vaterartikelgruppe are read with GetString
				// and have neither a nullable getter nor a Value companion, unlike Artikelnummer
				// below.
				return this.GetString(ArtikelgruppeFieldID);
			}
			set
			{
				this[ArtikelgruppeFieldID] = value;
			}
		}

		//Hauptartikelgruppe
		public string Hauptartikelgruppe
		{
			get
			{
				return this.GetString(HauptartikelgruppeFieldID);
			}
			set
			{
				this[HauptartikelgruppeFieldID] = value;
			}
		}

		//Vaterartikelgruppe
		public string Vaterartikelgruppe
		{
			get
			{
				return this.GetString(VaterartikelgruppeFieldID);
			}
			set
			{
				this[VaterartikelgruppeFieldID] = value;
			}
		}

		//Artikelnummer
		public string Artikelnummer
		{
			get
			{
				// From here down to Memo, every field uses the pair pattern. A settable property
				// reads through a Nullable getter, and a hidden read-only Value companion reads
				// the same field through the plain getter. What the plain getter returns for a
				// missing value is decided by EntityItem.
				return this.GetNullableString(ArtikelnummerFieldID);
			}
			set
			{
				this[ArtikelnummerFieldID] = value;
			}
		}

		/// <summary>
		/// Browsable(false) keeps the Value companions out of property grids, and they also carry
		/// HiddenForDataBindingAttribute. With no setter, writes always go through the nullable
		/// property.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string ArtikelnummerValue
		{
			get
			{
				return this.GetString(ArtikelnummerFieldID);
			}
		}

		//AuspraegungID
		public Nullable<Int32> AuspraegungID
		{
			get
			{
				return this.GetNullableInt32(AuspraegungIDFieldID);
			}
			set
			{
				this[AuspraegungIDFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public Int32 AuspraegungIDValue
		{
			get
			{
				return this.GetInt32(AuspraegungIDFieldID);
			}
		}

		//MengeLager
		public Nullable<decimal> MengeLager
		{
			get
			{
				// MengeLager is a nullable decimal and is not tied to any price field in this
				// class.
				return this.GetNullableDecimal(MengeLagerFieldID);
			}
			set
			{
				this[MengeLagerFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal MengeLagerValue
		{
			get
			{
				return this.GetDecimal(MengeLagerFieldID);
			}
		}

		//PlanEinzelpreisEK
		public Nullable<decimal> PlanEinzelpreisEK
		{
			get
			{
				// Each Einzelpreis field and its matching Gesamtpreis field are stored separately,
				// with no calculation between them. For example, setting PlanEinzelpreisEK to 2.50
				// while MengeLager is 4 leaves PlanGesamtpreisEK at whatever it held before, not
				// 10.00. Any total has to be written explicitly.
				return this.GetNullableDecimal(PlanEinzelpreisEKFieldID);
			}
			set
			{
				this[PlanEinzelpreisEKFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal PlanEinzelpreisEKValue
		{
			get
			{
				return this.GetDecimal(PlanEinzelpreisEKFieldID);
			}
		}

		//PlanEinzelpreisVK
		public Nullable<decimal> PlanEinzelpreisVK
		{
			get
			{
				return this.GetNullableDecimal(PlanEinzelpreisVKFieldID);
			}
			set
			{
				this[PlanEinzelpreisVKFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal PlanEinzelpreisVKValue
		{
			get
			{
				return this.GetDecimal(PlanEinzelpreisVKFieldID);
			}
		}

		//PlanGesamtpreisEK
		public Nullable<decimal> PlanGesamtpreisEK
		{
			get
			{
				return this.GetNullableDecimal(PlanGesamtpreisEKFieldID);
			}
			set
			{
				this[PlanGesamtpreisEKFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal PlanGesamtpreisEKValue
		{
			get
			{
				return this.GetDecimal(PlanGesamtpreisEKFieldID);
			}
		}

		//PlanGesamtpreisVK
		public Nullable<decimal> PlanGesamtpreisVK
		{
			get
			{
				return this.GetNullableDecimal(PlanGesamtpreisVKFieldID);
			}
			set
			{
				this[PlanGesamtpreisVKFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal PlanGesamtpreisVKValue
		{
			get
			{
				return this.GetDecimal(PlanGesamtpreisVKFieldID);
			}
		}

		//SollEinzelpreisEK
		public Nullable<decimal> SollEinzelpreisEK
		{
			get
			{
				// The Soll price fields mirror the Plan ones and are just as independent: writing
				// a Plan price never changes a Soll price, and the reverse holds too.
				return this.GetNullableDecimal(SollEinzelpreisEKFieldID);
			}
			set
			{
				this[SollEinzelpreisEKFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal SollEinzelpreisEKValue
		{
			get
			{
				return this.GetDecimal(SollEinzelpreisEKFieldID);
			}
		}

		//SollEinzelpreisVK
		public Nullable<decimal> SollEinzelpreisVK
		{
			get
			{
				return this.GetNullableDecimal(SollEinzelpreisVKFieldID);
			}
			set
			{
				this[SollEinzelpreisVKFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal SollEinzelpreisVKValue
		{
			get
			{
				return this.GetDecimal(SollEinzelpreisVKFieldID);
			}
		}

		//SollGesamtpreisEK
		public Nullable<decimal> SollGesamtpreisEK
		{
			get
			{
				return this.GetNullableDecimal(SollGesamtpreisEKFieldID);
			}
			set
			{
				this[SollGesamtpreisEKFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal SollGesamtpreisEKValue
		{
			get
			{
				return this.GetDecimal(SollGesamtpreisEKFieldID);
			}
		}

		//SollGesamtpreisVK
		public Nullable<decimal> SollGesamtpreisVK
		{
			get
			{
				return this.GetNullableDecimal(SollGesamtpreisVKFieldID);
			}
			set
			{
				this[SollGesamtpreisVKFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal SollGesamtpreisVKValue
		{
			get
			{
				return this.GetDecimal(SollGesamtpreisVKFieldID);
			}
		}

		//PlanBearbeitetVon
		public string PlanBearbeitetVon
		{
			get
			{
				// The editor and date fields are plain values. Setting a Plan or Soll price does
				// not fill PlanBearbeitetVon, PlanBearbeitetAm or their Soll counterparts.
				return this.GetNullableString(PlanBearbeitetVonFieldID);
			}
			set
			{
				this[PlanBearbeitetVonFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string PlanBearbeitetVonValue
		{
			get
			{
				return this.GetString(PlanBearbeitetVonFieldID);
			}
		}

		//PlanBearbeitetAm
		public Nullable<DateTime> PlanBearbeitetAm
		{
			get
			{
				return this.GetNullableDateTime(PlanBearbeitetAmFieldID);
			}
			set
			{
				this[PlanBearbeitetAmFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public DateTime PlanBearbeitetAmValue
		{
			get
			{
				return this.GetDateTime(PlanBearbeitetAmFieldID);
			}
		}

		//SollBearbeitetVon
		public string SollBearbeitetVon
		{
			get
			{
				return this.GetNullableString(SollBearbeitetVonFieldID);
			}
			set
			{
				this[SollBearbeitetVonFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string SollBearbeitetVonValue
		{
			get
			{
				return this.GetString(SollBearbeitetVonFieldID);
			}
		}

		//SollBearbeitetAm
		public Nullable<DateTime> SollBearbeitetAm
		{
			get
			{
				return this.GetNullableDateTime(SollBearbeitetAmFieldID);
			}
			set
			{
				this[SollBearbeitetAmFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public DateTime SollBearbeitetAmValue
		{
			get
			{
				return this.GetDateTime(SollBearbeitetAmFieldID);
			}
		}

		//Bedarfstermin
		public Nullable<DateTime> Bedarfstermin
		{
			get
			{
				// Bedarfstermin follows the nullable DateTime pair pattern, and BedarfsterminValue
				// returns a plain DateTime from GetDateTime.
				return this.GetNullableDateTime(BedarfsterminFieldID);
			}
			set
			{
				this[BedarfsterminFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public DateTime BedarfsterminValue
		{
			get
			{
				return this.GetDateTime(BedarfsterminFieldID);
			}
		}

		//DispoStapel
		public string DispoStapel
		{
			get
			{
				// DispoStapel, DispoPosID, DispoErstelltAm and DispoErstelltVon are each stored
				// and written on their own, and nothing in this class sets them together.
				return this.GetNullableString(DispoStapelFieldID);
			}
			set
			{
				this[DispoStapelFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string DispoStapelValue
		{
			get
			{
				return this.GetString(DispoStapelFieldID);
			}
		}

		//DispoPosID
		public Nullable<Int32> DispoPosID
		{
			get
			{
				return this.GetNullableInt32(DispoPosIDFieldID);
			}
			set
			{
				this[DispoPosIDFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public Int32 DispoPosIDValue
		{
			get
			{
				return this.GetInt32(DispoPosIDFieldID);
			}
		}

		//DispoErstelltAm
		public Nullable<DateTime> DispoErstelltAm
		{
			get
			{
				return this.GetNullableDateTime(DispoErstelltAmFieldID);
			}
			set
			{
				this[DispoErstelltAmFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public DateTime DispoErstelltAmValue
		{
			get
			{
				return this.GetDateTime(DispoErstelltAmFieldID);
			}
		}

		//DispoErstelltVon
		public string DispoErstelltVon
		{
			get
			{
				return this.GetNullableString(DispoErstelltVonFieldID);
			}
			set
			{
				this[DispoErstelltVonFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string DispoErstelltVonValue
		{
			get
			{
				return this.GetString(DispoErstelltVonFieldID);
			}
		}

		//Memo
		public string Memo
		{
			get
			{
				return this.GetNullableString(MemoFieldID);
			}
			set
			{
				this[MemoFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string MemoValue
		{
			get
			{
				return this.GetString(MemoFieldID);
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public byte[] Timestamp
		{
			get
			{
				// Timestamp is a raw byte array, hidden from property grids and data binding, but
				// unlike the Value companions it can be set.
				return this.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		#endregion
		
		#region Public Methods
		public override Type EntityType
		{
			get
			{
				// Returns this concrete type, as ProjekteItem does for its own.
				return typeof(ProjekteMaterialplanungItem);
			}
		}

		/// <summary>
		/// Empty because this class declares no related child sets, so there are no children whose
		/// key fields must follow this item. Its own Mandant and Projektnummer are written by
		/// ProjekteItem.UpdateConstrainedData when it is a child there.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}
