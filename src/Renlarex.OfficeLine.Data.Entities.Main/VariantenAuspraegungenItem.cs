/*
 * Maps a row keyed by AuspraegungID and Mandant onto the EntityItem base. The row holds a Variante
 * string, two optional Auspraegung strings, each with an optional integer sort value and an
 * optional WSGuid string, plus a Timestamp. It also owns related text rows.
 * RelatedVariantenAuspraegungenTexte loads them on first access, caches the set in the item's
 * Container and makes this item its Parent. UpdateConstrainedData pushes both key values into any
 * text child it is handed. Single items are created, fetched and deleted through the adapter by
 * both key parts.
 */
using System;
using System.ComponentModel;
using System.Data;
using Core=Renlarex.Core;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region  VariantenAuspraegungenItem
    [Serializable()]    
    public class VariantenAuspraegungenItem : EntityItem
    {
        #region  Fieldnames
        /// <summary>
        /// These constants are both the field-store keys and the query clause names for this
        /// entity.
        /// </summary>
        public const string AuspraegungIDFieldID = "AuspraegungID";
        public const string MandantFieldID = "Mandant";
        public const string VarianteFieldID = "Variante";
        public const string Auspraegung1FieldID = "Auspraegung1";
        public const string Sortierung1FieldID = "Sortierung1";
        public const string Auspraegung2FieldID = "Auspraegung2";
        public const string Sortierung2FieldID = "Sortierung2";
        public const string WSGuidAuspraegung1FieldID = "WSGuidAuspraegung1";
        public const string WSGuidAuspraegung2FieldID = "WSGuidAuspraegung2";
        public const string TimestampFieldID = "Timestamp";
        #endregion
        #region Constructors
        public VariantenAuspraegungenItem() { }
        /// <summary>
        /// Sets both key parts. All other columns stay unset until they are loaded or assigned.
        /// </summary>
        public VariantenAuspraegungenItem(
            int auspraegungID,
        short mandant)
        {
            this.AuspraegungID = auspraegungID;
            this.Mandant = mandant;
        }
        /// <summary>
        /// After Clone, only AuspraegungID is reset while Mandant is kept. For example, a source
        /// keyed (42, 1) yields a copy keyed (0, 1).
        /// </summary>
        public VariantenAuspraegungenItem(VariantenAuspraegungenItem source)
        {
            this.Clone(source);
            //don't copy primary keys
            this.AuspraegungID = 0;
        }
        #endregion
        #region  Properties
        public int AuspraegungID
        {
            get {return this.GetInt32(AuspraegungIDFieldID);}
            set { this[AuspraegungIDFieldID] = value; }
        }
        public short Mandant
        {
            get {return this.GetInt16(MandantFieldID);}
            set { this[MandantFieldID] = value; }
        }
        /// <summary>
        /// Variante reads through the plain string accessor and has no hidden twin, unlike the
        /// optional columns below.
        /// </summary>
        public string Variante
        {
            get {return this.GetString(VarianteFieldID);}
            set { this[VarianteFieldID] = value; }
        }
        public string Auspraegung1
        {
            get { return this.GetNullableString(Auspraegung1FieldID); }
            set { this[Auspraegung1FieldID] = value; }
        }
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public string Auspraegung1Value
        {
            get {return this.GetString(Auspraegung1FieldID);}
        }
        /// <summary>
        /// Sortierung1 is the optional integer stored next to Auspraegung1. Sortierung2 plays the
        /// same role for Auspraegung2, and each has a hidden non-nullable twin.
        /// </summary>
        public int? Sortierung1
        {
            get { return this.GetNullableInt32(Sortierung1FieldID); }
            set { this[Sortierung1FieldID] = value; }
        }
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public int Sortierung1Value
        {
            get {return this.GetInt32(Sortierung1FieldID);}
        }
        public string Auspraegung2
        {
            get { return this.GetNullableString(Auspraegung2FieldID); }
            set { this[Auspraegung2FieldID] = value; }
        }
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public string Auspraegung2Value
        {
            get {return this.GetString(Auspraegung2FieldID);}
        }
        public int? Sortierung2
        {
            get { return this.GetNullableInt32(Sortierung2FieldID); }
            set { this[Sortierung2FieldID] = value; }
        }
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public int Sortierung2Value
        {
            get {return this.GetInt32(Sortierung2FieldID);}
        }
        /// <summary>
        /// The WSGuid columns are kept as nullable strings and are not parsed or checked here.
        /// </summary>
        public string WSGuidAuspraegung1
        {
            get { return this.GetNullableString(WSGuidAuspraegung1FieldID); }
            set { this[WSGuidAuspraegung1FieldID] = value; }
        }
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public string WSGuidAuspraegung1Value
        {
            get {return this.GetString(WSGuidAuspraegung1FieldID);}
        }
        public string WSGuidAuspraegung2
        {
            get { return this.GetNullableString(WSGuidAuspraegung2FieldID); }
            set { this[WSGuidAuspraegung2FieldID] = value; }
        }
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public string WSGuidAuspraegung2Value
        {
            get {return this.GetString(WSGuidAuspraegung2FieldID);}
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
            get { return typeof(VariantenAuspraegungenItem); }
        }
        #region Static Fetch-Methods
        /// <summary>
        /// Builds an unsaved item holding both key parts and the adapter, without calling the
        /// adapter.
        /// </summary>
        public static VariantenAuspraegungenItem Create(
                IEntityAdapter adapter,
                int auspraegungID,
                short mandant)
        {
            var item = new VariantenAuspraegungenItem(
                    auspraegungID,
                    mandant){Adapter=adapter};
            return item;
        }
        /// <summary>
        /// Passes false for uncommittedSnapshot, so this overload always reads committed data.
        /// </summary>
        public static VariantenAuspraegungenItem Fetch(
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
        public static VariantenAuspraegungenItem Fetch(
                IEntityAdapter adapter,
                int auspraegungID,
                short mandant,
                bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList{UncommittedSnapshot=uncommittedSnapshot};
            {
                // Sends both key parts as separate clause parameters. For 42 and 1, these are
                // AuspraegungID=42 and Mandant=1.
                parameters.AddClauseParameter(AuspraegungIDFieldID, auspraegungID);
                parameters.AddClauseParameter(MandantFieldID, mandant);
            }
            return Fetch(adapter,parameters);
        }
        /// <summary>
        /// Every single-item fetch in this class ends at the adapter's generic Fetch.
        /// </summary>
        public static VariantenAuspraegungenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<VariantenAuspraegungenItem>(parameters);
        }
        /// <summary>
        /// A key-only item carrying both parts is handed to TryDelete, and only whether that
        /// succeeded is returned.
        /// </summary>
        public static bool Delete(
                IEntityAdapter adapter,
            int auspraegungID,
        short mandant)
        {
            VariantenAuspraegungenItem itemToDelete = new VariantenAuspraegungenItem(
            auspraegungID,
                mandant);
            var state = adapter.TryDelete(itemToDelete);
            return state.IsSucceeded;
        }
        #endregion
        #region Related entities
        /// <summary>
        /// The first read looks up the child set by name in Container. Only when nothing is stored
        /// does it build the set, set its Parent and store it under the same name, so later reads
        /// return that same instance.
        /// </summary>
        [TypeContainedAttribute(typeof(VariantenAuspraegungenTexteItem))]
        public VariantenAuspraegungenTexteSet RelatedVariantenAuspraegungenTexte
        {
            get
            {
                // This name must stay identical to the one passed to AddChild below, or the cached
                // set would never be found again.
                var set = (VariantenAuspraegungenTexteSet)this.Container.GetChild("RelatedVariantenAuspraegungenTexte");
                if(set == null)
                {
                    set = this.GetRelatedVariantenAuspraegungenTexte();
                    // Parent is assigned before the set is cached, so the cached set already
                    // refers back to this item.
                    set.Parent = this;
                    this.Container.AddChild("RelatedVariantenAuspraegungenTexte",set);
                }
                return set;
            }
        }
        /// <summary>
        /// A New item gets an empty set without a query. Any other item fetches its text rows by
        /// its own AuspraegungID and Mandant, with false requesting a committed read.
        /// </summary>
        public VariantenAuspraegungenTexteSet GetRelatedVariantenAuspraegungenTexte()
        {
            if(this.State == EntityDataState.New)
                return new VariantenAuspraegungenTexteSet();
            return VariantenAuspraegungenTexteSet.Fetch(this.Adapter,AuspraegungID,Mandant,false);
        }
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
            // Copies both key parts into a text child so that it refers to this item, and leaves
            // any other child type untouched. For a parent keyed (42, 1), the child ends up with
            // AuspraegungID 42 and Mandant 1.
            if(childEntity is VariantenAuspraegungenTexteItem)
            {
                ((VariantenAuspraegungenTexteItem)childEntity).AuspraegungID = this.AuspraegungID;
                ((VariantenAuspraegungenTexteItem)childEntity).Mandant = this.Mandant;
            }
        }
        #endregion
        #endregion
    }
    #endregion
}
