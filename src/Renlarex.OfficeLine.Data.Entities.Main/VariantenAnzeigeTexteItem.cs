/*
 * Maps a row keyed by the pair AuspraegungID and Mandant onto the EntityItem base, holding three
 * optional text columns and a Timestamp. Each property reads and writes the base field store
 * through the name constants, and each text column has a hidden, read-only twin over the plain
 * accessor. Single-item fetches and deletes always take both key parts, sent to the adapter as two
 * clause parameters. VariantenAnzeigeTexteSet loads all rows for one Mandant and can then find one
 * of its rows by both parts.
 */
using System;
using System.ComponentModel;
using System.Data;
using Core=Renlarex.Core;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region  VariantenAnzeigeTexteItem
    [Serializable()]    
    public class VariantenAnzeigeTexteItem : EntityItem
    {
        #region  Fieldnames
        /// <summary>
        /// These constants name the columns in the field store and in query clauses. The literals
        /// in VariantenAnzeigeTexteSet must match them.
        /// </summary>
        public const string AuspraegungIDFieldID = "AuspraegungID";
        public const string MandantFieldID = "Mandant";
        public const string AuspraegungTextFieldID = "AuspraegungText";
        public const string Auspraegung1TextFieldID = "Auspraegung1Text";
        public const string Auspraegung2TextFieldID = "Auspraegung2Text";
        public const string TimestampFieldID = "Timestamp";
        #endregion
        #region Constructors
        public VariantenAnzeigeTexteItem() { }
        /// <summary>
        /// Sets both key parts. The text columns and Timestamp stay unset until they are loaded or
        /// assigned.
        /// </summary>
        public VariantenAnzeigeTexteItem(
            int auspraegungID,
        short mandant)
        {
            this.AuspraegungID = auspraegungID;
            this.Mandant = mandant;
        }
        /// <summary>
        /// Clone copies every field, both key parts included, so the copy carries its source's key.
        /// </summary>
        public VariantenAnzeigeTexteItem(VariantenAnzeigeTexteItem source)
        {
            this.Clone(source);
        }
        #endregion
        #region  Properties
        public int AuspraegungID
        {
            get {return this.GetInt32(AuspraegungIDFieldID);}
            set { this[AuspraegungIDFieldID] = value; }
        }
        /// <summary>
        /// Mandant is non-nullable and forms part of the key, unlike the nullable text columns
        /// below.
        /// </summary>
        public short Mandant
        {
            get {return this.GetInt16(MandantFieldID);}
            set { this[MandantFieldID] = value; }
        }
        /// <summary>
        /// AuspraegungText, Auspraegung1Text and Auspraegung2Text each read through the nullable
        /// string accessor. Each has a hidden twin that reads through the plain accessor.
        /// </summary>
        public string AuspraegungText
        {
            get { return this.GetNullableString(AuspraegungTextFieldID); }
            set { this[AuspraegungTextFieldID] = value; }
        }
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public string AuspraegungTextValue
        {
            get {return this.GetString(AuspraegungTextFieldID);}
        }
        public string Auspraegung1Text
        {
            get { return this.GetNullableString(Auspraegung1TextFieldID); }
            set { this[Auspraegung1TextFieldID] = value; }
        }
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public string Auspraegung1TextValue
        {
            get {return this.GetString(Auspraegung1TextFieldID);}
        }
        public string Auspraegung2Text
        {
            get { return this.GetNullableString(Auspraegung2TextFieldID); }
            set { this[Auspraegung2TextFieldID] = value; }
        }
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public string Auspraegung2TextValue
        {
            get {return this.GetString(Auspraegung2TextFieldID);}
        }
        /// <summary>
        /// The Timestamp bytes are hidden from binding and browsing but can still be assigned.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public byte[] Timestamp
        {
            get {return this.GetBytes(TimestampFieldID);}
            set { this[TimestampFieldID] = value; }
        }
        #endregion
        #region IEntityItem
        public override Type EntityType
        {
            get { return typeof(VariantenAnzeigeTexteItem); }
        }
        #region Static Fetch-Methods
        /// <summary>
        /// Builds an unsaved item that holds both key parts and the adapter. No adapter call is
        /// made here.
        /// </summary>
        public static VariantenAnzeigeTexteItem Create(
                IEntityAdapter adapter,
                int auspraegungID,
                short mandant)
        {
            var item = new VariantenAnzeigeTexteItem(
                    auspraegungID,
                    mandant){Adapter=adapter};
            return item;
        }
        /// <summary>
        /// Passes false for uncommittedSnapshot, so this overload always asks for a committed read.
        /// </summary>
        public static VariantenAnzeigeTexteItem Fetch(
                IEntityAdapter adapter,
                int auspraegungID,
                short mandant)
        {
            return Fetch(
                    adapter,
                    auspraegungID,
                    mandant,
                    false);
        }
        public static VariantenAnzeigeTexteItem Fetch(
                IEntityAdapter adapter,
                int auspraegungID,
                short mandant,
                bool uncommittedSnapshot)
        {
            // The snapshot flag rides on the same parameter list as the two key clauses.
            var parameters = new QueryParameterList{UncommittedSnapshot=uncommittedSnapshot};
            {
                // For auspraegungID 10 and mandant 1, the list holds two parameters:
                // AuspraegungID=10 and Mandant=1. Leaving either one out would stop the list from
                // naming a single row of this two-part key.
                parameters.AddClauseParameter(AuspraegungIDFieldID, auspraegungID);
                parameters.AddClauseParameter(MandantFieldID, mandant);
            }
            return Fetch(adapter,parameters);
        }
        /// <summary>
        /// Every single-item fetch in this class ends at the adapter's generic Fetch.
        /// </summary>
        public static VariantenAnzeigeTexteItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<VariantenAnzeigeTexteItem>(parameters);
        }
        /// <summary>
        /// Both key parts go into a fresh item with no Adapter assigned, which is passed to
        /// TryDelete. Only the success flag of the returned state is kept.
        /// </summary>
        public static bool Delete(
                IEntityAdapter adapter,
            int auspraegungID,
        short mandant)
        {
            VariantenAnzeigeTexteItem itemToDelete = new VariantenAnzeigeTexteItem(
            auspraegungID,
                mandant);
            var state = adapter.TryDelete(itemToDelete);
            return state.IsSucceeded;
        }
        #endregion
        #region Related entities
        /// <summary>
        /// This override does nothing, so no child entity gets key values copied from this item.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
        #endregion
        #endregion
    }
    #endregion
    #region  VariantenAnzeigeTexteSet
    [Serializable()]
    public class VariantenAnzeigeTexteSet : EntitySet<VariantenAnzeigeTexteItem>
    {
        public VariantenAnzeigeTexteSet() { }
        public override Type EntityType
        {
            get { return typeof(VariantenAnzeigeTexteItem); }
        }
        #region Static Fetch-Methods
                /// <summary>
        /// Fetches data for all data associated to <see cref="short"/> <param name="mandant"></param>
        /// </summary>
        public static VariantenAnzeigeTexteSet Fetch(IEntityAdapter adapter, short mandant)
        {
            // Forwards with false, so a committed read is requested.
            return Fetch(adapter,
                    mandant,
                    false
            );
        }
        public static VariantenAnzeigeTexteSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            // The clause below uses the literal "Mandant", which must equal MandantFieldID. Only
            // one key part is given here, so every AuspraegungID under that Mandant is requested.
            var parameters = new QueryParameterList{UncommittedSnapshot=uncommittedSnapshot};

                {parameters.AddClauseParameter("Mandant",mandant);};
            return Fetch(adapter,parameters);
        }
        /// <summary>
        /// Every set fetch in this class ends at the adapter's generic Fetch for the set type.
        /// </summary>
        public static VariantenAnzeigeTexteSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<VariantenAnzeigeTexteSet>(parameters);
        }
        #endregion
        #region  Related sets/items
        #endregion
        #region  Helper-Methods
        /// <summary>
        /// Returns the first found <see cref="VariantenAnzeigeTexteItem"/> based on the primary key(s).
        /// </summary>
        public VariantenAnzeigeTexteItem FindItem(
                int auspraegungID,
                short mandant)
        {
            // Builds two equality predicates whose literals must match the field constants. For 10
            // and 1, FindFirst looks for the first item whose AuspraegungID is 10 and whose
            // Mandant is 1.
            var propertiesToFind = new PredicatePropertyCollection();
            {
            propertiesToFind.AddEquals("AuspraegungID",auspraegungID);
            propertiesToFind.AddEquals("Mandant",mandant);
            }
            return this.FindFirst(propertiesToFind);
        }        
        #endregion
    }
    #endregion
}
