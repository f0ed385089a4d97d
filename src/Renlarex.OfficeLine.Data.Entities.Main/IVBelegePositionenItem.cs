/*
 * Maps one row keyed by Mandant, ZaehllisteID and Position onto an EntityItem whose properties
 * read through the base class's typed getters and write through its string indexer, using the
 * FieldID constants as keys. Most nullable properties are paired with a hidden read-only Value
 * property that reads the same field through the non-nullable getter. Boolean flags are stored as
 * Int16 values. Three child sets hang off the item: each is loaded on first access and cached in
 * the Container, and UpdateConstrainedData copies the item's key fields into children of those
 * types. Static Create, Fetch and Delete methods build or query items through an IEntityAdapter.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class IVBelegePositionenItem : EntityItem
	{

		/// <summary>
		/// Field keys used by every getter, setter and query in this class. The child sets' Fetch
		/// and FindItem methods use the same names as string literals, so a renamed value here must
		/// be changed there too.
		/// </summary>
		public const string ZaehllisteIDFieldID = "ZaehllisteID";
		public const string PositionFieldID = "Position";
		public const string MandantFieldID = "Mandant";
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string AuspraegungIDFieldID = "AuspraegungID";
		public const string MatchcodeFieldID = "Matchcode";
		public const string IstbestandFieldID = "Istbestand";
		public const string BuchbestandFieldID = "Buchbestand";
		public const string DifferenzFieldID = "Differenz";
		public const string LagermengeneinheitFieldID = "Lagermengeneinheit";
		public const string LetzterEKFieldID = "LetzterEK";
		public const string MittlererEKFieldID = "MittlererEK";
		public const string KalkulatorischerEKFieldID = "KalkulatorischerEK";
		public const string ArtikelgruppeFieldID = "Artikelgruppe";
		public const string HauptartikelgruppeFieldID = "Hauptartikelgruppe";
		public const string VaterartikelgruppeFieldID = "Vaterartikelgruppe";
		public const string EANNummerFieldID = "EANNummer";
		public const string PlatzIDFieldID = "PlatzID";
		public const string LagerkennungFieldID = "Lagerkennung";
		public const string Dimension1FieldID = "Dimension1";
		public const string Dimension2FieldID = "Dimension2";
		public const string Dimension3FieldID = "Dimension3";
		public const string BewertungssatzFieldID = "Bewertungssatz";
		public const string BewertungGeaendertFieldID = "BewertungGeaendert";
		public const string EditFlagFieldID = "EditFlag";
		public const string LadenhueterFieldID = "Ladenhueter";
		public const string ChargenpflichtigFieldID = "Chargenpflichtig";
		public const string SeriennrpflichtigFieldID = "Seriennrpflichtig";
		public const string SperrstatusFieldID = "Sperrstatus";
		public const string InventurmethodePosFieldID = "InventurmethodePos";
		public const string NachzaehlungFieldID = "Nachzaehlung";
		public const string EntnahmeverfahrenFieldID = "Entnahmeverfahren";
		public const string TimestampFieldID = "Timestamp";
		public IVBelegePositionenItem()
		{
		}

		/// <summary>
		/// Sets only the three key fields, which is all that Create and Delete need. Every other
		/// field stays unset until it is assigned or loaded.
		/// </summary>
		public IVBelegePositionenItem(System.Int16 mandant, System.Int32 zaehllisteID, System.Int32 position)
		{
			Mandant = mandant;
			ZaehllisteID = zaehllisteID;
			Position = position;
		}

		/// <summary>
		/// Builds the copy by handing the source to the base Clone rather than copying the
		/// properties one by one here.
		/// </summary>
		public IVBelegePositionenItem(IVBelegePositionenItem source)
		{
			Clone(source);
		}

		public System.Int32 ZaehllisteID
		{
			get
			{
				return GetInt32(ZaehllisteIDFieldID);
			}
			set
			{
				this[ZaehllisteIDFieldID] = value;
			}
		}

		public System.Int32 Position
		{
			get
			{
				return GetInt32(PositionFieldID);
			}
			set
			{
				this[PositionFieldID] = value;
			}
		}

		public System.Int16 Mandant
		{
			get
			{
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// Nullable string form of the field, read through GetNullableString, so it can be assigned
		/// null. ArtikelnummerValue reads the same field through GetString.
		/// </summary>
		public System.String Artikelnummer
		{
			get
			{
				return GetNullableString(ArtikelnummerFieldID);
			}
			set
			{
				this[ArtikelnummerFieldID] = value;
			}
		}

		/// <summary>
		/// Hidden from data binding and property grids, so bound views show only the nullable
		/// property. It has no setter, so writes go through Artikelnummer.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String ArtikelnummerValue
		{
			get
			{
				return GetString(ArtikelnummerFieldID);
			}
		}

		/// <summary>
		/// Nullable Int32 read through GetNullableInt32. AuspraegungIDValue reads the same field
		/// through GetInt32 and offers no way to write it.
		/// </summary>
		public System.Nullable<System.Int32> AuspraegungID
		{
			get
			{
				return GetNullableInt32(AuspraegungIDFieldID);
			}
			set
			{
				this[AuspraegungIDFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 AuspraegungIDValue
		{
			get
			{
				return GetInt32(AuspraegungIDFieldID);
			}
		}

		public System.String Matchcode
		{
			get
			{
				return GetNullableString(MatchcodeFieldID);
			}
			set
			{
				this[MatchcodeFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String MatchcodeValue
		{
			get
			{
				return GetString(MatchcodeFieldID);
			}
		}

		/// <summary>
		/// Decimal quantities and prices from here on follow the same pairing. The nullable
		/// property is read and written here, and its hidden Value companion reads the same field
		/// through GetDecimal.
		/// </summary>
		public System.Nullable<System.Decimal> Istbestand
		{
			get
			{
				return GetNullableDecimal(IstbestandFieldID);
			}
			set
			{
				this[IstbestandFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal IstbestandValue
		{
			get
			{
				return GetDecimal(IstbestandFieldID);
			}
		}

		public System.Nullable<System.Decimal> Buchbestand
		{
			get
			{
				return GetNullableDecimal(BuchbestandFieldID);
			}
			set
			{
				this[BuchbestandFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal BuchbestandValue
		{
			get
			{
				return GetDecimal(BuchbestandFieldID);
			}
		}

		public System.Nullable<System.Decimal> Differenz
		{
			get
			{
				return GetNullableDecimal(DifferenzFieldID);
			}
			set
			{
				this[DifferenzFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal DifferenzValue
		{
			get
			{
				return GetDecimal(DifferenzFieldID);
			}
		}

		public System.String Lagermengeneinheit
		{
			get
			{
				return GetNullableString(LagermengeneinheitFieldID);
			}
			set
			{
				this[LagermengeneinheitFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String LagermengeneinheitValue
		{
			get
			{
				return GetString(LagermengeneinheitFieldID);
			}
		}

		public System.Nullable<System.Decimal> LetzterEK
		{
			get
			{
				return GetNullableDecimal(LetzterEKFieldID);
			}
			set
			{
				this[LetzterEKFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal LetzterEKValue
		{
			get
			{
				return GetDecimal(LetzterEKFieldID);
			}
		}

		public System.Nullable<System.Decimal> MittlererEK
		{
			get
			{
				return GetNullableDecimal(MittlererEKFieldID);
			}
			set
			{
				this[MittlererEKFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal MittlererEKValue
		{
			get
			{
				return GetDecimal(MittlererEKFieldID);
			}
		}

		public System.Nullable<System.Decimal> KalkulatorischerEK
		{
			get
			{
				return GetNullableDecimal(KalkulatorischerEKFieldID);
			}
			set
			{
				this[KalkulatorischerEKFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal KalkulatorischerEKValue
		{
			get
			{
				return GetDecimal(KalkulatorischerEKFieldID);
			}
		}

		public System.String Artikelgruppe
		{
			get
			{
				return GetNullableString(ArtikelgruppeFieldID);
			}
			set
			{
				this[ArtikelgruppeFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String ArtikelgruppeValue
		{
			get
			{
				return GetString(ArtikelgruppeFieldID);
			}
		}

		public System.String Hauptartikelgruppe
		{
			get
			{
				return GetNullableString(HauptartikelgruppeFieldID);
			}
			set
			{
				this[HauptartikelgruppeFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String HauptartikelgruppeValue
		{
			get
			{
				return GetString(HauptartikelgruppeFieldID);
			}
		}

		public System.String Vaterartikelgruppe
		{
			get
			{
				return GetNullableString(VaterartikelgruppeFieldID);
			}
			set
			{
				this[VaterartikelgruppeFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String VaterartikelgruppeValue
		{
			get
			{
				return GetString(VaterartikelgruppeFieldID);
			}
		}

		public System.String EANNummer
		{
			get
			{
				return GetNullableString(EANNummerFieldID);
			}
			set
			{
				this[EANNummerFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String EANNummerValue
		{
			get
			{
				return GetString(EANNummerFieldID);
			}
		}

		/// <summary>
		/// Unlike the neighbouring lookup fields, this is a plain Int32 read through GetInt32, with
		/// no nullable form and no Value companion.
		/// </summary>
		public System.Int32 PlatzID
		{
			get
			{
				return GetInt32(PlatzIDFieldID);
			}
			set
			{
				this[PlatzIDFieldID] = value;
			}
		}

		public System.String Lagerkennung
		{
			get
			{
				return GetNullableString(LagerkennungFieldID);
			}
			set
			{
				this[LagerkennungFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String LagerkennungValue
		{
			get
			{
				return GetString(LagerkennungFieldID);
			}
		}

		/// <summary>
		/// The three Dimension fields are nullable Int32 values, each with a read-only Value
		/// companion that uses GetInt32.
		/// </summary>
		public System.Nullable<System.Int32> Dimension1
		{
			get
			{
				return GetNullableInt32(Dimension1FieldID);
			}
			set
			{
				this[Dimension1FieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 Dimension1Value
		{
			get
			{
				return GetInt32(Dimension1FieldID);
			}
		}

		public System.Nullable<System.Int32> Dimension2
		{
			get
			{
				return GetNullableInt32(Dimension2FieldID);
			}
			set
			{
				this[Dimension2FieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 Dimension2Value
		{
			get
			{
				return GetInt32(Dimension2FieldID);
			}
		}

		public System.Nullable<System.Int32> Dimension3
		{
			get
			{
				return GetNullableInt32(Dimension3FieldID);
			}
			set
			{
				this[Dimension3FieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 Dimension3Value
		{
			get
			{
				return GetInt32(Dimension3FieldID);
			}
		}

		public System.Nullable<System.Decimal> Bewertungssatz
		{
			get
			{
				return GetNullableDecimal(BewertungssatzFieldID);
			}
			set
			{
				this[BewertungssatzFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal BewertungssatzValue
		{
			get
			{
				return GetDecimal(BewertungssatzFieldID);
			}
		}

		/// <summary>
		/// Stored as an Int16 flag: true is written as -1 and false as 0. Reading goes through
		/// Convert.ToBoolean, so any nonzero stored value counts as true; a row holding 1 reads as
		/// true, and writing true back stores -1.
		/// </summary>
		public System.Boolean BewertungGeaendert
		{
			get
			{
				return Convert.ToBoolean(GetInt16(BewertungGeaendertFieldID));
			}
			set
			{
				if (value) this[BewertungGeaendertFieldID] = (Int16)(-1);
				else this[BewertungGeaendertFieldID] = (Int16)0;
			}
		}

		/// <summary>
		/// Uses the same Int16 flag encoding as BewertungGeaendert: true is written as -1, and any
		/// nonzero value reads as true.
		/// </summary>
		public System.Boolean EditFlag
		{
			get
			{
				return Convert.ToBoolean(GetInt16(EditFlagFieldID));
			}
			set
			{
				if (value) this[EditFlagFieldID] = (Int16)(-1);
				else this[EditFlagFieldID] = (Int16)0;
			}
		}

		/// <summary>
		/// Same Int16 flag encoding: true is written as -1, false as 0.
		/// </summary>
		public System.Boolean Ladenhueter
		{
			get
			{
				return Convert.ToBoolean(GetInt16(LadenhueterFieldID));
			}
			set
			{
				if (value) this[LadenhueterFieldID] = (Int16)(-1);
				else this[LadenhueterFieldID] = (Int16)0;
			}
		}

		/// <summary>
		/// Same Int16 flag encoding: true is written as -1, false as 0.
		/// </summary>
		public System.Boolean Chargenpflichtig
		{
			get
			{
				return Convert.ToBoolean(GetInt16(ChargenpflichtigFieldID));
			}
			set
			{
				if (value) this[ChargenpflichtigFieldID] = (Int16)(-1);
				else this[ChargenpflichtigFieldID] = (Int16)0;
			}
		}

		/// <summary>
		/// Same Int16 flag encoding: true is written as -1, false as 0.
		/// </summary>
		public System.Boolean Seriennrpflichtig
		{
			get
			{
				return Convert.ToBoolean(GetInt16(SeriennrpflichtigFieldID));
			}
			set
			{
				if (value) this[SeriennrpflichtigFieldID] = (Int16)(-1);
				else this[SeriennrpflichtigFieldID] = (Int16)0;
			}
		}

		/// <summary>
		/// Nullable Int16 kept as a number rather than converted to a flag. Its meaning is left to
		/// callers; SperrstatusValue reads it through GetInt16.
		/// </summary>
		public System.Nullable<System.Int16> Sperrstatus
		{
			get
			{
				return GetNullableInt16(SperrstatusFieldID);
			}
			set
			{
				this[SperrstatusFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int16 SperrstatusValue
		{
			get
			{
				return GetInt16(SperrstatusFieldID);
			}
		}

		public System.Nullable<System.Int16> InventurmethodePos
		{
			get
			{
				return GetNullableInt16(InventurmethodePosFieldID);
			}
			set
			{
				this[InventurmethodePosFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int16 InventurmethodePosValue
		{
			get
			{
				return GetInt16(InventurmethodePosFieldID);
			}
		}

		/// <summary>
		/// Same Int16 flag encoding as the other boolean properties: true is written as -1, false
		/// as 0.
		/// </summary>
		public System.Boolean Nachzaehlung
		{
			get
			{
				return Convert.ToBoolean(GetInt16(NachzaehlungFieldID));
			}
			set
			{
				if (value) this[NachzaehlungFieldID] = (Int16)(-1);
				else this[NachzaehlungFieldID] = (Int16)0;
			}
		}

		public System.String Entnahmeverfahren
		{
			get
			{
				return GetNullableString(EntnahmeverfahrenFieldID);
			}
			set
			{
				this[EntnahmeverfahrenFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String EntnahmeverfahrenValue
		{
			get
			{
				return GetString(EntnahmeverfahrenFieldID);
			}
		}

		/// <summary>
		/// Byte array with no nullable pair. Like the Value companions it is hidden from binding,
		/// but unlike them it is writable.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Byte[] Timestamp
		{
			get
			{
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		/// <summary>
		/// Returns the concrete item type so that base-class and adapter code can tell which entity
		/// this is.
		/// </summary>
		public override System.Type EntityType
		{
			get
			{
				return typeof(IVBelegePositionenItem);
			}
		}

		#region Containment

		#region Related IVBelegePositionenChargen

		/// <summary>
		/// Loaded once and cached. On the first read GetChild finds nothing under this key, so the
		/// set is loaded through GetRelatedIVBelegePositionenChargen, given this item as Parent and
		/// stored with AddChild. Later reads get the same instance without another fetch. The key
		/// string must be identical in GetChild and AddChild, or every read would reload the set.
		/// </summary>
		[TypeContainedAttribute(typeof(IVBelegePositionenChargenItem))]
		public IVBelegePositionenChargenSet RelatedIVBelegePositionenChargen
		{
			get
			{
				IVBelegePositionenChargenSet itemSet = (IVBelegePositionenChargenSet) Container.GetChild("RelatedIVBelegePositionenChargen");

				if (itemSet == null)
				{
					itemSet = GetRelatedIVBelegePositionenChargen();
					// Parent is set before the set is cached, so every caller sees the set already
					// linked to this item.
					itemSet.Parent = this;
					Container.AddChild("RelatedIVBelegePositionenChargen", itemSet);
				}

				return itemSet;
			}
		}

		#endregion
		#region Related IVBelegePositionenSerienNr

		/// <summary>
		/// Same load-once-and-cache pattern as RelatedIVBelegePositionenChargen, under its own key
		/// in the Container.
		/// </summary>
		[TypeContainedAttribute(typeof(IVBelegePositionenSerienNrItem))]
		public IVBelegePositionenSerienNrSet RelatedIVBelegePositionenSerienNr
		{
			get
			{
				IVBelegePositionenSerienNrSet itemSet = (IVBelegePositionenSerienNrSet) Container.GetChild("RelatedIVBelegePositionenSerienNr");

				if (itemSet == null)
				{
					itemSet = GetRelatedIVBelegePositionenSerienNr();
					itemSet.Parent = this;
					Container.AddChild("RelatedIVBelegePositionenSerienNr", itemSet);
				}

				return itemSet;
			}
		}

		#endregion
		#region Related IVBelegePosZugangskennung

		/// <summary>
		/// Same load-once-and-cache pattern, under its own key in the Container.
		/// </summary>
		[TypeContainedAttribute(typeof(IVBelegePosZugangskennungItem))]
		public IVBelegePosZugangskennungSet RelatedIVBelegePosZugangskennung
		{
			get
			{
				IVBelegePosZugangskennungSet itemSet = (IVBelegePosZugangskennungSet) Container.GetChild("RelatedIVBelegePosZugangskennung");

				if (itemSet == null)
				{
					itemSet = GetRelatedIVBelegePosZugangskennung();
					itemSet.Parent = this;
					Container.AddChild("RelatedIVBelegePosZugangskennung", itemSet);
				}

				return itemSet;
			}
		}

		#endregion

		#endregion

		#region CRUD

		/// <summary>
		/// Builds an item with only the key fields set and attaches the adapter. No query or write
		/// happens here.
		/// </summary>
		public static IVBelegePositionenItem Create(IEntityAdapter adapter, System.Int16 mandant, System.Int32 zaehllisteID, System.Int32 position)
		{
			IVBelegePositionenItem item = new IVBelegePositionenItem(mandant, zaehllisteID, position);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Forwards to the overload below with uncommittedSnapshot set to false.
		/// </summary>
		public static IVBelegePositionenItem Fetch(IEntityAdapter adapter, System.Int16 mandant, System.Int32 zaehllisteID, System.Int32 position)
		{
			return Fetch(adapter, mandant, zaehllisteID, position, false);
		}

		/// <summary>
		/// Adds one equality clause per key field and copies the uncommittedSnapshot flag onto the
		/// parameter list. The returned item is whatever the adapter yields for those clauses.
		/// </summary>
		public static IVBelegePositionenItem Fetch(IEntityAdapter adapter, System.Int16 mandant, System.Int32 zaehllisteID, System.Int32 position, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			queryParameters.AddClauseParameter(IVBelegePositionenItem.MandantFieldID, mandant);
			queryParameters.AddClauseParameter(IVBelegePositionenItem.ZaehllisteIDFieldID, zaehllisteID);
			queryParameters.AddClauseParameter(IVBelegePositionenItem.PositionFieldID, position);
			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Lets callers pass their own clauses. The key-based overloads above end here, and the
		/// adapter does the actual read.
		/// </summary>
		public static IVBelegePositionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<IVBelegePositionenItem>(parameters);
		}

		/// <summary>
		/// Deletes by key without loading the row first. A key-only item is handed to TryDelete,
		/// and only the result's IsSucceeded flag is returned to the caller.
		/// </summary>
		public static System.Boolean Delete(IEntityAdapter adapter, System.Int16 mandant, System.Int32 zaehllisteID, System.Int32 position)
		{
			IVBelegePositionenItem item = new IVBelegePositionenItem(mandant, zaehllisteID, position);
			return adapter.TryDelete(item).IsSucceeded;
		}

		#region Containment Stores

		#region Related IVBelegePositionenChargen
    
		/// <summary>
		/// A New item is given an empty set without touching the adapter. Otherwise the set is
		/// fetched by this item's Mandant, ZaehllisteID and Position with uncommittedSnapshot
		/// false. Because RelatedIVBelegePositionenChargen caches whatever this returns, an empty
		/// set obtained while the item was New stays cached on later reads of that property.
		/// </summary>
		public IVBelegePositionenChargenSet GetRelatedIVBelegePositionenChargen()
		{
			if (State == EntityDataState.New)
			{
				return new IVBelegePositionenChargenSet();
			}
			else
			{
				return IVBelegePositionenChargenSet.Fetch(Adapter, this.Mandant, this.ZaehllisteID, this.Position, false);
			}
		}

		#endregion
		#region Related IVBelegePositionenSerienNr
    
		/// <summary>
		/// Same rule as GetRelatedIVBelegePositionenChargen: an empty set for a New item, otherwise
		/// a fetch by this item's three key fields.
		/// </summary>
		public IVBelegePositionenSerienNrSet GetRelatedIVBelegePositionenSerienNr()
		{
			if (State == EntityDataState.New)
			{
				return new IVBelegePositionenSerienNrSet();
			}
			else
			{
				return IVBelegePositionenSerienNrSet.Fetch(Adapter, this.Mandant, this.ZaehllisteID, this.Position, false);
			}
		}

		#endregion
		#region Related IVBelegePosZugangskennung
    
		/// <summary>
		/// Same rule again: an empty set for a New item, otherwise a fetch by Mandant, ZaehllisteID
		/// and Position.
		/// </summary>
		public IVBelegePosZugangskennungSet GetRelatedIVBelegePosZugangskennung()
		{
			if (State == EntityDataState.New)
			{
				return new IVBelegePosZugangskennungSet();
			}
			else
			{
				return IVBelegePosZugangskennungSet.Fetch(Adapter, this.Mandant, this.ZaehllisteID, this.Position, false);
			}
		}

		#endregion

		#endregion

		/// <summary>
		/// Updates foreign key columns in entities contained by this entity.
		/// </summary>
		/// <param name="childEntity">The child entity to be updated.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
#pragma warning disable

			// For a child of one of the three contained types, copies this item's Mandant,
			// ZaehllisteID and Position into it. A child added under Mandant 1, ZaehllisteID 5 and
			// Position 3 ends up with exactly those three values, whatever it held before. Each
			// branch returns after its copy, and a child of any other type is left unchanged.
			if (childEntity is IVBelegePositionenChargenItem)
			{
				((IVBelegePositionenChargenItem)childEntity).Mandant = this.Mandant;
				((IVBelegePositionenChargenItem)childEntity).ZaehllisteID = this.ZaehllisteID;
				((IVBelegePositionenChargenItem)childEntity).Position = this.Position;
				return;
			}
			if (childEntity is IVBelegePositionenSerienNrItem)
			{
				((IVBelegePositionenSerienNrItem)childEntity).Mandant = this.Mandant;
				((IVBelegePositionenSerienNrItem)childEntity).ZaehllisteID = this.ZaehllisteID;
				((IVBelegePositionenSerienNrItem)childEntity).Position = this.Position;
				return;
			}
			if (childEntity is IVBelegePosZugangskennungItem)
			{
				((IVBelegePosZugangskennungItem)childEntity).Mandant = this.Mandant;
				((IVBelegePosZugangskennungItem)childEntity).ZaehllisteID = this.ZaehllisteID;
				((IVBelegePosZugangskennungItem)childEntity).Position = this.Position;
				return;
			}
#pragma warning restore
		}

		#endregion
	}
}
