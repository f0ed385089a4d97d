using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Represents a LagerplatzbestaendeItem directly mapped to table "dbo.Lagerplatzbestaende".
    /// Note: Empty strings are handled as DBNull values.
    /// </summary>
    [Serializable]
    public class LagerplatzbestaendeItem : EntityItem
    {
        /// <summary>
        /// Field IDs are the column names used both for the item's field access and as query clause
        /// keys, so renaming one changes what the database is asked for.
        /// </summary>
        public const string BestandsIDFieldID = "BestandsID";
        public const string MandantFieldID = "Mandant";
        public const string PlatzIDFieldID = "PlatzID";
        public const string LagerkennungFieldID = "Lagerkennung";
        public const string ArtikelnummerFieldID = "Artikelnummer";
        public const string AuspraegungIDFieldID = "AuspraegungID";
        public const string EingangsdatumFieldID = "Eingangsdatum";
        public const string EinzelpreisFieldID = "Einzelpreis";
        public const string BestandFieldID = "Bestand";
        public const string IDSchwebendeBuchungFieldID = "IDSchwebendeBuchung";
        public const string VerfuegbarkeitFieldID = "Verfuegbarkeit";
        public const string ZugangskennungFieldID = "Zugangskennung";
        public const string PickPosIDFieldID = "PickPosID";
        public const string TimestampFieldID = "Timestamp";

        #region Constructors

        /// <summary>
        /// Creates a new empty LagerplatzbestaendeItem.
        /// </summary>
        public LagerplatzbestaendeItem()
        {
        }

        /// <summary>
        /// Creates a new LagerplatzbestaendeItem for existing data.
        /// </summary>
        /// <param name="bestandsID">BestandsID field.</param>
        /// <param name="mandant">Mandant field.</param>
        public LagerplatzbestaendeItem(int bestandsID, short mandant)
        {
            // BestandsID and Mandant together form the key; the keyed fetch, delete and FindItem
            // all match on both, so a stock record is only unique within one Mandant.
            BestandsID = bestandsID;
            Mandant = mandant;
        }

        /// <summary>
        /// Copy constructor.
        /// </summary>
        /// <param name="source">The source.</param>
        public LagerplatzbestaendeItem(LagerplatzbestaendeItem source)
        {
            // The copy takes every field from the source, then zeroes BestandsID so the copy does
            // not carry the source's key; Mandant is kept, so the copy stays in the same company.
            Clone(source);
            // Only BestandsID is reset; the related batch and serial number items still hold
            // whatever keys they were given until they are pushed through UpdateConstrainedData.
            BestandsID = 0;
        }

        #endregion

        #region Properties

        /// <summary>
        /// Gets or sets field BestandsID in LagerplatzbestaendeItem.
        /// </summary>
        public int BestandsID
        {
            get { return GetInt32(BestandsIDFieldID); }
            set { this[BestandsIDFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets field Mandant in LagerplatzbestaendeItem.
        /// </summary>
        public Int16 Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets field PlatzID in LagerplatzbestaendeItem.
        /// </summary>
        public int PlatzID
        {
            get { return GetInt32(PlatzIDFieldID); }
            set { this[PlatzIDFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets field Lagerkennung in LagerplatzbestaendeItem.
        /// </summary>
        public string Lagerkennung
        {
            // The nullable getter hands back null for a missing Lagerkennung, while
            // LagerkennungValue below reads the same field through GetString; since empty strings
            // are stored as DBNull, assigning "" here reads back the same as assigning null.
            get { return GetNullableString(LagerkennungFieldID); }
            set { this[LagerkennungFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of field Lagerkennung in LagerplatzbestaendeItem.
        /// </summary>
        [global::Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute]
        [global::System.ComponentModel.Browsable(false)]
        public string LagerkennungValue
        {
            get { return GetString(LagerkennungFieldID); }
        }

        /// <summary>
        /// Gets or sets field Artikelnummer in LagerplatzbestaendeItem.
        /// </summary>
        public string Artikelnummer
        {
            get { return GetString(ArtikelnummerFieldID); }
            set { this[ArtikelnummerFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets field AuspraegungID in LagerplatzbestaendeItem.
        /// </summary>
        public int? AuspraegungID
        {
            // AuspraegungID is optional; AuspraegungIDValue reads the same field as a plain int
            // for callers that cannot take null.
            get { return GetNullableInt32(AuspraegungIDFieldID); }
            set { this[AuspraegungIDFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of field AuspraegungID in LagerplatzbestaendeItem.
        /// </summary>
        [global::Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute]
        [global::System.ComponentModel.Browsable(false)]
        public int AuspraegungIDValue
        {
            get { return GetInt32(AuspraegungIDFieldID); }
        }

        /// <summary>
        /// Gets or sets field Eingangsdatum in LagerplatzbestaendeItem.
        /// </summary>
        public System.DateTime? Eingangsdatum
        {
            get { return GetNullableDateTime(EingangsdatumFieldID); }
            set { this[EingangsdatumFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of field Eingangsdatum in LagerplatzbestaendeItem.
        /// </summary>
        [global::Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute]
        [global::System.ComponentModel.Browsable(false)]
        public System.DateTime EingangsdatumValue
        {
            get { return GetDateTime(EingangsdatumFieldID); }
        }

        /// <summary>
        /// Gets or sets field Einzelpreis in LagerplatzbestaendeItem.
        /// </summary>
        public decimal Einzelpreis
        {
            get { return GetDecimal(EinzelpreisFieldID); }
            set { this[EinzelpreisFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets field Bestand in LagerplatzbestaendeItem.
        /// </summary>
        public decimal? Bestand
        {
            // Bestand may be null; BestandValue reads the same field as a plain decimal, so a
            // caller using it cannot tell a null Bestand from one that was read that way.
            get { return GetNullableDecimal(BestandFieldID); }
            set { this[BestandFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of field Bestand in LagerplatzbestaendeItem.
        /// </summary>
        [global::Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute]
        [global::System.ComponentModel.Browsable(false)]
        public decimal BestandValue
        {
            get { return GetDecimal(BestandFieldID); }
        }

        /// <summary>
        /// Gets or sets field IDSchwebendeBuchung in LagerplatzbestaendeItem.
        /// </summary>
        public int? IDSchwebendeBuchung
        {
            get { return GetNullableInt32(IDSchwebendeBuchungFieldID); }
            set { this[IDSchwebendeBuchungFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of field IDSchwebendeBuchung in LagerplatzbestaendeItem.
        /// </summary>
        [global::Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute]
        [global::System.ComponentModel.Browsable(false)]
        public int IDSchwebendeBuchungValue
        {
            get { return GetInt32(IDSchwebendeBuchungFieldID); }
        }

        /// <summary>
        /// Gets or sets field Verfuegbarkeit in LagerplatzbestaendeItem.
        /// </summary>
        public short Verfuegbarkeit
        {
            get { return GetInt16(VerfuegbarkeitFieldID); }
            set { this[VerfuegbarkeitFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets field Zugangskennung in LagerplatzbestaendeItem.
        /// </summary>
        public string Zugangskennung
        {
            get { return GetNullableString(ZugangskennungFieldID); }
            set { this[ZugangskennungFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of field Zugangskennung in LagerplatzbestaendeItem.
        /// </summary>
        [global::Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute]
        [global::System.ComponentModel.Browsable(false)]
        public string ZugangskennungValue
        {
            get { return GetString(ZugangskennungFieldID); }
        }

        /// <summary>
        /// Gets or sets field PickPosID in LagerplatzbestaendeItem.
        /// </summary>
        public int? PickPosID
        {
            get { return GetNullableInt32(PickPosIDFieldID); }
            set { this[PickPosIDFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of field PickPosID in LagerplatzbestaendeItem.
        /// </summary>
        [global::Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute]
        [global::System.ComponentModel.Browsable(false)]
        public int PickPosIDValue
        {
            get { return GetInt32(PickPosIDFieldID); }
        }

        /// <summary>
        /// Gets or sets field Timestamp in LagerplatzbestaendeItem.
        /// </summary>
        [global::Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute]
        [global::System.ComponentModel.Browsable(false)]
        public byte[] Timestamp
        {
            // Timestamp is the row's version value, kept for the adapter and hidden from data
            // binding and property grids.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        /// <summary>
        /// Gets the type of the entity item.
        /// </summary>
        /// <value>The type of the entity item.</value>
        public override Type EntityType
        {
            get { return typeof(LagerplatzbestaendeItem); }
        }

        /// <summary>
        /// Gets related LagerplatzbestaendeChargen.
        /// </summary>
        /// <value>The related LagerplatzbestaendeChargen.</value>
        [global::Renlarex.Core.ComponentModel.TypeContained(typeof(LagerplatzbestaendeChargenItem))]
        public LagerplatzbestaendeChargenSet RelatedLagerplatzbestaendeChargen
        {
            get
            {
                // The related set is cached in the item's container under this name, so the query
                // runs only on first access; later reads return the same set even after the
                // database changes.
                LagerplatzbestaendeChargenSet result = (LagerplatzbestaendeChargenSet)this.Container.GetChild("RelatedLagerplatzbestaendeChargen");
                if(result == null)
                {
                    // A new item yields an empty set without a query; once cached, that empty set
                    // keeps being returned even after the item is saved.
                    result = GetRelatedLagerplatzbestaendeChargen();
                    // Setting Parent links the set to this item, so children added to it can be
                    // keyed from this item through UpdateConstrainedData.
                    result.Parent = this;
                    this.Container.AddChild("RelatedLagerplatzbestaendeChargen", result);
                }

                return result;
            }
        }

        /// <summary>
        /// Gets related LagerplatzbestaendeSerienNr.
        /// </summary>
        /// <value>The related LagerplatzbestaendeSerienNr.</value>
        [global::Renlarex.Core.ComponentModel.TypeContained(typeof(LagerplatzbestaendeSerienNrItem))]
        public LagerplatzbestaendeSerienNrSet RelatedLagerplatzbestaendeSerienNr
        {
            get
            {
                // Cached under its own name, separate from the batch set, so loading one relation
                // does not load the other.
                LagerplatzbestaendeSerienNrSet result = (LagerplatzbestaendeSerienNrSet)this.Container.GetChild("RelatedLagerplatzbestaendeSerienNr");
                if(result == null)
                {
                    result = GetRelatedLagerplatzbestaendeSerienNr();
                    result.Parent = this;
                    this.Container.AddChild("RelatedLagerplatzbestaendeSerienNr", result);
                }

                return result;
            }
        }

        #endregion

        #region Operations

        /// <summary>
        /// Creates a new LagerplatzbestaendeItem using the specified adapter.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="bestandsID">BestandsID field.</param>
        /// <param name="mandant">Mandant field.</param>
        /// <returns>New initialized LagerplatzbestaendeItem.</returns>
        public static LagerplatzbestaendeItem Create(IEntityAdapter adapter, int bestandsID, short mandant)
        {
            // Create only builds an item in memory with the given key and adapter; nothing is
            // written until the adapter stores it.
            return new LagerplatzbestaendeItem(bestandsID, mandant) { Adapter = adapter };
        }

        /// <summary>
        /// Performs a Fetch operation for this LagerplatzbestaendeItem entity.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="bestandsID">BestandsID field.</param>
        /// <param name="mandant">Mandant field.</param>
        /// <returns>LagerplatzbestaendeItem that matches the key.</returns>
        public static LagerplatzbestaendeItem Fetch(IEntityAdapter adapter, int bestandsID, short mandant)
        {
            return Fetch(adapter, bestandsID, mandant, false);
        }

        /// <summary>
        /// Performs a Fetch operation for this LagerplatzbestaendeItem entity.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="bestandsID">BestandsID field.</param>
        /// <param name="mandant">Mandant field.</param>
        /// <param name="uncommittedSnapshot">if set to <c>true</c> queries the fetch using uncommitted data snapshot.</param>
        /// <returns>LagerplatzbestaendeItem that matches the key.</returns>
        public static LagerplatzbestaendeItem Fetch(IEntityAdapter adapter, int bestandsID, short mandant, bool uncommittedSnapshot)
        {
            // The clause parameters are exactly the two key fields, so at most one row is expected
            // back.
            Renlarex.OfficeLine.Data.QueryParameterList _parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
            // With uncommittedSnapshot set, the fetch may see data from transactions that have not
            // yet committed.
            _parameters.UncommittedSnapshot = uncommittedSnapshot;
            _parameters.AddClauseParameter(BestandsIDFieldID, bestandsID);
            _parameters.AddClauseParameter(MandantFieldID, mandant);
            return Fetch(adapter, _parameters);
        }

        /// <summary>
        /// Performs a Fetch operation for this LagerplatzbestaendeItem entity.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="parameters">Fetch parameters.</param>
        /// <returns>LagerplatzbestaendeItem that matches the key.</returns>
        public static LagerplatzbestaendeItem Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
        {
            return adapter.Fetch<LagerplatzbestaendeItem>(parameters);
        }

        /// <summary>
        /// Performs a Delete operation for this LagerplatzbestaendeItem entity using the specified adapter.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="bestandsID">BestandsID field.</param>
        /// <param name="mandant">Mandant field.</param>
        /// <returns><c>true</c> if delete succeceded, <c>false</c> otherwise.</returns>
        public static bool Delete(IEntityAdapter adapter, int bestandsID, short mandant)
        {
            // Delete needs only the key, so a bare item is built without fetching; failure is
            // reported as false instead of an exception from this method.
            LagerplatzbestaendeItem _item = new LagerplatzbestaendeItem(bestandsID, mandant);
            return adapter.TryDelete(_item).IsSucceeded;
        }

        /// <summary>
        /// Fetch related LagerplatzbestaendeChargen association.
        /// </summary>
        public LagerplatzbestaendeChargenSet GetRelatedLagerplatzbestaendeChargen()
        {
            // A new item has no stored key yet, so a query by BestandsID and Mandant is skipped
            // and an empty set is returned.
            if (State == EntityDataState.New)
            {
                return new LagerplatzbestaendeChargenSet();
            }

            // Children are fetched by the parent's BestandsID and Mandant from committed data
            // only.
            return LagerplatzbestaendeChargenSet.Fetch(Adapter, BestandsID, Mandant, false);
        }

        /// <summary>
        /// Fetch related LagerplatzbestaendeSerienNr association.
        /// </summary>
        public LagerplatzbestaendeSerienNrSet GetRelatedLagerplatzbestaendeSerienNr()
        {
            if (State == EntityDataState.New)
            {
                return new LagerplatzbestaendeSerienNrSet();
            }

            return LagerplatzbestaendeSerienNrSet.Fetch(Adapter, BestandsID, Mandant, false);
        }
        /// <summary>
        /// Copies this item's key onto a child batch or serial number item, so children stay bound
        /// to the current BestandsID and Mandant; other child types are left as they are.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
            if (childEntity is LagerplatzbestaendeChargenItem)
            {
                ((LagerplatzbestaendeChargenItem)childEntity).BestandsID = this.BestandsID;
                ((LagerplatzbestaendeChargenItem)childEntity).Mandant = this.Mandant;
            }
            else if (childEntity is LagerplatzbestaendeSerienNrItem)
            {
                ((LagerplatzbestaendeSerienNrItem)childEntity).BestandsID = this.BestandsID;
                ((LagerplatzbestaendeSerienNrItem)childEntity).Mandant = this.Mandant;
            }
        }

        #endregion
    }
}
