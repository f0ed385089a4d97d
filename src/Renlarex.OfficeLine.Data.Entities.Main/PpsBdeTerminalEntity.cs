/*
 * Maps the PpsBdeTerminal table, keyed by a string TerminalId and Mandant, to a typed item and
 * set. The item's static methods build a key-only item or a QueryParameterList and hand it to the
 * adapter, and every item Fetch ends in the overload that takes a parameter list. The set loads a
 * Mandant's terminals, and FindItem searches what it has loaded. Bezeichnung is optional, with a
 * hidden BezeichnungValue that reads it as a plain string.
 */
using System;
using System.Data;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Strongly-typed entity for the 'PpsBdeTerminal' table.
    /// </summary>
    [Serializable]
    public class PpsBdeTerminalItem : EntityItem
    {
        /// <summary>
        /// Column keys used alike for property storage, query clauses and FindItem predicates.
        /// </summary>
        public const String TerminalIdFieldID = "TerminalId";
        public const String MandantFieldID = "Mandant";
        public const String BezeichnungFieldID = "Bezeichnung";
        public const String TimestampFieldID = "Timestamp";

        public PpsBdeTerminalItem()
        {
        }

        /// <summary>
        /// Sets the two key columns only; Bezeichnung stays unset.
        /// </summary>
        public PpsBdeTerminalItem(String terminalId, Int16 mandant)
        {
            this.TerminalId = terminalId;
            this.Mandant = mandant;
        }

        public PpsBdeTerminalItem(PpsBdeTerminalItem source)
        {
            base.Clone(source);
        }

        /// <summary>
        /// String key read with the non-nullable getter.
        /// </summary>
        public String TerminalId
        {
            get { return this.GetString(PpsBdeTerminalItem.TerminalIdFieldID); }
            set { this[PpsBdeTerminalItem.TerminalIdFieldID] = value; }
        }

        public Int16 Mandant
        {
            get { return this.GetInt16(PpsBdeTerminalItem.MandantFieldID); }
            set { this[PpsBdeTerminalItem.MandantFieldID] = value; }
        }

        /// <summary>
        /// Optional column read through GetNullableString; BezeichnungValue exposes the same column
        /// through GetString.
        /// </summary>
        public String Bezeichnung
        {
            get { return this.GetNullableString(PpsBdeTerminalItem.BezeichnungFieldID); }
            set { this[PpsBdeTerminalItem.BezeichnungFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public String BezeichnungValue
        {
            get { return this.GetString(PpsBdeTerminalItem.BezeichnungFieldID); }
        }

        /// <summary>
        /// Hidden from binding and property browsers, so grids do not show the raw bytes.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public Byte[] Timestamp
        {
            get { return this.GetBytes(PpsBdeTerminalItem.TimestampFieldID); }
            set { this[PpsBdeTerminalItem.TimestampFieldID] = value; }
        }

        public override Type EntityType => typeof(PpsBdeTerminalItem);

        /// <summary>
        /// Builds an unsaved item with its adapter attached; no database access happens here.
        /// </summary>
        public static PpsBdeTerminalItem Create(IEntityAdapter adapter, String terminalId, Int16 mandant)
        {
            return new PpsBdeTerminalItem(terminalId, mandant) { Adapter = adapter };
        }

        public static PpsBdeTerminalItem Fetch(IEntityAdapter adapter, String terminalId, Int16 mandant)
        {
            return PpsBdeTerminalItem
                .Fetch(adapter, terminalId, mandant, false);
        }

        /// <summary>
        /// Filters on TerminalId and Mandant, passing the snapshot flag on through the parameter
        /// list.
        /// </summary>
        public static PpsBdeTerminalItem Fetch(IEntityAdapter adapter, String terminalId, Int16 mandant, Boolean uncommittedSnapshot)
        {
            var parameters = new Renlarex.OfficeLine.Data.QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
            parameters.AddClauseParameter(PpsBdeTerminalItem.TerminalIdFieldID, terminalId);
            parameters.AddClauseParameter(PpsBdeTerminalItem.MandantFieldID, mandant);
            return PpsBdeTerminalItem.Fetch(adapter, parameters);
        }

        public static PpsBdeTerminalItem Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
        {
            return adapter.Fetch<PpsBdeTerminalItem>(parameters);
        }

        /// <summary>
        /// Deletes by key through a key-only item that has no adapter set, reporting success as a
        /// Boolean taken from TryDelete's result.
        /// </summary>
        public static Boolean Delete(IEntityAdapter adapter, String terminalId, Int16 mandant)
        {
            PpsBdeTerminalItem item = new PpsBdeTerminalItem(terminalId, mandant);
            return adapter.TryDelete(item).IsSucceeded;
        }

        /// <summary>
        /// Empty: no values are copied into child entities.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
    }

    /// <summary>
    /// Strongly-typed entity for the 'PpsBdeTerminal' table.
    /// </summary>
    [Serializable]
    public class PpsBdeTerminalSet : EntitySet<PpsBdeTerminalItem>
    {
        public PpsBdeTerminalSet()
        {
        }

        public override Type EntityType => typeof(PpsBdeTerminalItem);

        /// <summary>
        /// Loads the terminals of one Mandant with uncommittedSnapshot false.
        /// </summary>
        public static PpsBdeTerminalSet Fetch(IEntityAdapter adapter, Int16 mandant)
        {
            return PpsBdeTerminalSet.Fetch(adapter, mandant, false);
        }

        public static PpsBdeTerminalSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
        {
            var parameters = new Renlarex.OfficeLine.Data.QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
            parameters.AddClauseParameter(PpsBdeTerminalItem.MandantFieldID, mandant);
            return PpsBdeTerminalSet.Fetch(adapter, parameters);
        }

        public static PpsBdeTerminalSet Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
        {
            return adapter.Fetch<PpsBdeTerminalSet>(parameters);
        }

        /// <summary>
        /// Matches TerminalId and Mandant by equality among the rows already in the set; no query
        /// is made.
        /// </summary>
        public PpsBdeTerminalItem FindItem(String terminalId, Int16 mandant)
        {
            var predicate = new PredicatePropertyCollection();
            predicate.AddEquals(PpsBdeTerminalItem.TerminalIdFieldID, terminalId);
            predicate.AddEquals(PpsBdeTerminalItem.MandantFieldID, mandant);
            return base.FindFirst(predicate);
        }
    }
}
