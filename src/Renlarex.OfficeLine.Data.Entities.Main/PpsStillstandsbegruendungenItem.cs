using System;
using System.ComponentModel;
using System.Data;


using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a data storage item for the PpsStillstandsbegruendungen table.
	/// </summary>
	[
	Serializable()
	]
	public class PpsStillstandsbegruendungenItem : EntityItem
	{
		/// <summary>
		/// Static field definition for the Stillstandnummer property.
		/// </summary>
		public const string StillstandnummerFieldID = "Stillstandnummer";

		/// <summary>
		/// Static field definition for the Mandant property.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Static field definition for the Bezeichnung property.
		/// </summary>
		public const string BezeichnungFieldID = "Bezeichnung";

		/// <summary>
		/// Static field definition for the IstMitarbeiter property.
		/// </summary>
		public const string IstMitarbeiterFieldID = "IstMitarbeiter";

		/// <summary>
		/// Static field definition for the IstNachkalkulation property.
		/// </summary>
		public const string IstNachkalkulationFieldID = "IstNachkalkulation";

		/// <summary>
		/// Static field definition for the IstLohnkosten property.
		/// </summary>
		public const string IstLohnkostenFieldID = "IstLohnkosten";

		/// <summary>
		/// Static field definition for the IstArbeitsplatzkosten property.
		/// </summary>
		public const string IstArbeitsplatzkostenFieldID = "IstArbeitsplatzkosten";

		/// <summary>
		/// Static field definition for the IstZusatzkosten property.
		/// </summary>
		public const string IstZusatzkostenFieldID = "IstZusatzkosten";

		/// <summary>
		/// Static field definition for the Kostenart property.
		/// </summary>
		public const string KostenartFieldID = "Kostenart";

		/// <summary>
		/// Static field definition for the Memo property.
		/// </summary>
		public const string MemoFieldID = "Memo";

		/// <summary>
		/// Static field definition for the ReweVerbuchungsart property.
		/// </summary>
		public const string ReweVerbuchungsartFieldID = "ReweVerbuchungsart";

		/// <summary>
		/// Static field definition for the Timestamp property.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance.
		/// </summary>
		public PpsStillstandsbegruendungenItem()
		{
		}
		
		/// <summary>
		/// Initializes a new instance.
		/// </summary>
		/// <param name="stillstandnummer">Stillstandnummer</param>
		/// <param name="mandant">Mandant</param>
		public PpsStillstandsbegruendungenItem(System.String stillstandnummer, System.Int16 mandant)
		{
			// set primary key(s)
			Stillstandnummer = stillstandnummer;
			// The key is the pair of Stillstandnummer and Mandant, so the same number may exist
			// once per company.
			Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance as a duplicate / clone of another instance.
		/// </summary>
		public PpsStillstandsbegruendungenItem(PpsStillstandsbegruendungenItem source) { this.Clone(source); }
		/// <summary>
		/// Gets or sets the Stillstandnummer data member.
		/// </summary>
		public System.String Stillstandnummer
		{
			get { return this.GetString(PpsStillstandsbegruendungenItem.StillstandnummerFieldID); }
			set { this[PpsStillstandsbegruendungenItem.StillstandnummerFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the Mandant data member.
		/// </summary>
		public System.Int16 Mandant
		{
			get { return this.GetInt16(PpsStillstandsbegruendungenItem.MandantFieldID); }
			set { this[PpsStillstandsbegruendungenItem.MandantFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the Bezeichnung data member.
		/// </summary>
		public System.String Bezeichnung
		{
			get { return this.GetNullableString(PpsStillstandsbegruendungenItem.BezeichnungFieldID); }
			set { this[PpsStillstandsbegruendungenItem.BezeichnungFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the Bezeichnung data member.  For use in (complex) data binding scenarios only.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public System.String BezeichnungValue
		{
			get { return this.GetString(PpsStillstandsbegruendungenItem.BezeichnungFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the IstMitarbeiter data member.
		/// </summary>
		public System.Boolean IstMitarbeiter
		{
			// The getter goes through the 16-bit integer value, so the column must hold a number
			// and not a native boolean.
			get { return Convert.ToBoolean(this.GetInt16(PpsStillstandsbegruendungenItem.IstMitarbeiterFieldID)); }
			set
			{
				// True is stored as -1 and false as 0 in a 16-bit column. The getter treats any
				// nonzero value as true, so a row holding 1 also reads as true, but this setter
				// never writes 1.
				if (value == true) this[PpsStillstandsbegruendungenItem.IstMitarbeiterFieldID] = Convert.ToInt16(-1);
				else this[PpsStillstandsbegruendungenItem.IstMitarbeiterFieldID] = Convert.ToInt16(0);
			}
		}
		
		/// <summary>
		/// Gets or sets the IstNachkalkulation data member.
		/// </summary>
		public System.Boolean IstNachkalkulation
		{
			// Same -1/0 encoding as IstMitarbeiter. Any nonzero stored value reads back as true.
			get { return Convert.ToBoolean(this.GetInt16(PpsStillstandsbegruendungenItem.IstNachkalkulationFieldID)); }
			set
			{
				if (value == true) this[PpsStillstandsbegruendungenItem.IstNachkalkulationFieldID] = Convert.ToInt16(-1);
				else this[PpsStillstandsbegruendungenItem.IstNachkalkulationFieldID] = Convert.ToInt16(0);
			}
		}
		
		/// <summary>
		/// Gets or sets the IstLohnkosten data member.
		/// </summary>
		public System.Boolean IstLohnkosten
		{
			// Same -1/0 encoding as IstMitarbeiter. Any nonzero stored value reads back as true.
			get { return Convert.ToBoolean(this.GetInt16(PpsStillstandsbegruendungenItem.IstLohnkostenFieldID)); }
			set
			{
				if (value == true) this[PpsStillstandsbegruendungenItem.IstLohnkostenFieldID] = Convert.ToInt16(-1);
				else this[PpsStillstandsbegruendungenItem.IstLohnkostenFieldID] = Convert.ToInt16(0);
			}
		}
		
		/// <summary>
		/// Gets or sets the IstArbeitsplatzkosten data member.
		/// </summary>
		public System.Boolean IstArbeitsplatzkosten
		{
			// Same -1/0 encoding as IstMitarbeiter. Any nonzero stored value reads back as true.
			get { return Convert.ToBoolean(this.GetInt16(PpsStillstandsbegruendungenItem.IstArbeitsplatzkostenFieldID)); }
			set
			{
				if (value == true) this[PpsStillstandsbegruendungenItem.IstArbeitsplatzkostenFieldID] = Convert.ToInt16(-1);
				else this[PpsStillstandsbegruendungenItem.IstArbeitsplatzkostenFieldID] = Convert.ToInt16(0);
			}
		}
		
		/// <summary>
		/// Gets or sets the IstZusatzkosten data member.
		/// </summary>
		public System.Boolean IstZusatzkosten
		{
			// Same -1/0 encoding as IstMitarbeiter. Any nonzero stored value reads back as true.
			get { return Convert.ToBoolean(this.GetInt16(PpsStillstandsbegruendungenItem.IstZusatzkostenFieldID)); }
			set
			{
				if (value == true) this[PpsStillstandsbegruendungenItem.IstZusatzkostenFieldID] = Convert.ToInt16(-1);
				else this[PpsStillstandsbegruendungenItem.IstZusatzkostenFieldID] = Convert.ToInt16(0);
			}
		}
		
		/// <summary>
		/// Gets or sets the Kostenart data member.
		/// </summary>
		public System.Int16 Kostenart
		{
			get { return this.GetInt16(PpsStillstandsbegruendungenItem.KostenartFieldID); }
			set { this[PpsStillstandsbegruendungenItem.KostenartFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the Memo data member.
		/// </summary>
		public System.String Memo
		{
			get { return this.GetNullableString(PpsStillstandsbegruendungenItem.MemoFieldID); }
			set { this[PpsStillstandsbegruendungenItem.MemoFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the Memo data member.  For use in (complex) data binding scenarios only.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public System.String MemoValue
		{
			get { return this.GetString(PpsStillstandsbegruendungenItem.MemoFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the ReweVerbuchungsart data member.
		/// </summary>
		public System.Int32 ReweVerbuchungsart
		{
			get { return this.GetInt32(PpsStillstandsbegruendungenItem.ReweVerbuchungsartFieldID); }
			set { this[PpsStillstandsbegruendungenItem.ReweVerbuchungsartFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the Timestamp data member.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public System.Byte[] Timestamp
		{
			get { return this.GetBytes(PpsStillstandsbegruendungenItem.TimestampFieldID); }
			set { this[PpsStillstandsbegruendungenItem.TimestampFieldID] = value; }
		}
		
		/// <inheritdoc />
		public override System.Type EntityType
		{
			get { return typeof(PpsStillstandsbegruendungenItem); }
		}

		/// <summary>
		/// Creates a new instance.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="stillstandnummer">Stillstandnummer</param>
		/// <param name="mandant">Mandant</param>
		/// <returns>The created instance.</returns>
		public static PpsStillstandsbegruendungenItem Create(IEntityAdapter adapter, System.String stillstandnummer, System.Int16 mandant)
		{
			PpsStillstandsbegruendungenItem item = new PpsStillstandsbegruendungenItem(stillstandnummer, mandant);
			item.Adapter = adapter;
			return item;
		}

		/// <overloads>Fetches a new instance from the specified parameters.</overloads>
		/// <summary>
		/// Fetches a new instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="stillstandnummer">Stillstandnummer</param>
		/// <param name="mandant">Mandant</param>
		/// <returns>The fetched instance.</returns>
		public static PpsStillstandsbegruendungenItem Fetch(IEntityAdapter adapter, System.String stillstandnummer, System.Int16 mandant)
		{
			return Fetch(adapter, stillstandnummer, mandant, false);
		}

		/// <summary>
		/// Fetches a new instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="stillstandnummer">Stillstandnummer</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="uncommittedSnapshot">Indicates whether to fetch uncommitted data (fastest) or not (safest).</param>
		/// <returns>The fetched instance.</returns>
		public static PpsStillstandsbegruendungenItem Fetch(IEntityAdapter adapter, System.String stillstandnummer, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			
			// configure fetching
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// configure predicates
			parameters.AddClauseParameter(PpsStillstandsbegruendungenItem.StillstandnummerFieldID, stillstandnummer);
			// Both key parts are needed. Leaving out Mandant would match the same Stillstandnummer
			// in every company.
			parameters.AddClauseParameter(PpsStillstandsbegruendungenItem.MandantFieldID, mandant);
			
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a new instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="parameters">The query parameters.</param>
		/// <returns>The fetched instance.</returns>
		public static PpsStillstandsbegruendungenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsStillstandsbegruendungenItem>(parameters);
		}

		/// <summary>
		/// Deletes an instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="stillstandnummer">Stillstandnummer</param>
		/// <param name="mandant">Mandant</param>
		/// <returns>The result of the request (true means successful and false otherwise).</returns>
		public static bool Delete(IEntityAdapter adapter, System.String stillstandnummer, System.Int16 mandant)
		{
			// create fresh instance for deletion (when data already were fetched)
			PpsStillstandsbegruendungenItem instance = new PpsStillstandsbegruendungenItem(stillstandnummer, mandant);

			// Only the key is set on this fresh instance, so deletion goes by key alone. A failed
			// delete returns false instead of throwing.
			return adapter.TryDelete(instance).IsSucceeded;
		}

		/// <summary>
		/// Declares special application logic to update data on parent entity (if exists).
		/// </summary>
		/// <param name="childEntity">The child entity whose changes must be reflected
		/// to parent entity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

	}
}
