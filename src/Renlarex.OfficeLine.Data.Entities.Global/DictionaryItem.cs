using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.SqlTypes;

using Renlarex.OfficeLine.Data;
using Renlarex.Core;

namespace Renlarex.OfficeLine.Data.Entities.Global
{
    /// <summary>
    /// Entity class implementation for entity 'Dictionary'
    /// </summary>
    [Serializable()]
    public class DictionaryItem : EntityItem
    {
        /// <summary>
        /// Constant storing entity field identifier for field 'Language'
        /// </summary>
        public const string LanguageFieldID = "Language";

        /// <summary>
        /// Constant storing entity field identifier for field 'Expression'
        /// </summary>
        public const string ExpressionFieldID = "Expression";

        /// <summary>
        /// Constant storing entity field identifier for field 'Translation'
        /// </summary>
        public const string TranslationFieldID = "Translation";

        /// <summary>
        /// Constant storing entity field identifier for field 'Timestamp'
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        /// <summary>
        /// Initializes a new instance of the 'DictionaryItem'.
        /// </summary>
        public DictionaryItem() { }

        /// <summary>
        /// Initializes a new instance of the 'DictionaryItem'.
        /// </summary>
        /// <param name="language"></param>
        /// <param name="expression"></param>
        public DictionaryItem(String language, String expression)
        {
            // The composite key is Language plus Expression, and both must be set to identify one
            // row.
            Language = language;
            // Expression completes the key; Translation stays unset until it is assigned or
            // loaded.
            Expression = expression;
        }

        /// <summary>
        /// Initializes a new instance of the 'DictionaryItem' as deep copy.
        /// </summary>
        /// <param name="source">The entity iten to be used as source for cloning</param>
        public DictionaryItem(DictionaryItem source)
        {
            // Clone copies the state of the source.
            Clone(source);
        }

        /// <summary>
        /// Gets or sets field value 'Language'
        /// </summary>
        public String Language
        {
            get
            {
                // Language is part of the key and is read through the non-nullable getter.
                return GetString(LanguageFieldID);
            }
            set
            {
                this[LanguageFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets field value 'Expression'
        /// </summary>
        public String Expression
        {
            get
            {
                // Expression is the second part of the key and is also read as non-nullable.
                return GetString(ExpressionFieldID);
            }
            set
            {
                this[ExpressionFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets field value 'Translation'
        /// </summary>
        public String Translation
        {
            get
            {
                // Returns null when no translation is stored; use TranslationValue for a non-null
                // string.
                return GetNullableString(TranslationFieldID);
            }
            set
            {
                this[TranslationFieldID] = value;
            }
        }

        /// <summary>
        /// Gets non-nullable value of field 'Translation'
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public String TranslationValue
        {
            get
            {
                // This is the non-nullable counterpart of Translation, hidden from binding.
                return GetString(TranslationFieldID);
            }
        }

        /// <summary>
        /// Gets or sets field value 'Timestamp'
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Byte[] Timestamp
        {
            get
            {
                // The row-version bytes are used for concurrency detection by the adapter.
                return GetBytes(TimestampFieldID);
            }
            set
            {
                this[TimestampFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the entity type which is represented by this entity item.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof(DictionaryItem);
            }
        }

        #region Static stuff

        /// <summary>
        /// Creates a new instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="language"></param>
        /// <param name="expression"></param>
        public static DictionaryItem Create(IEntityAdapter adapter, String language, String expression)
        {
            // The item is created unsaved and bound to the adapter, with both key parts set.
            return new DictionaryItem(language, expression) { Adapter = adapter };
        }

        /// <summary>
        /// Fetches an instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="language"></param>
        /// <param name="expression"></param>
        public static DictionaryItem Fetch(IEntityAdapter adapter, String language, String expression)
        {
            // Reading by key defaults to a committed read.
            return Fetch(adapter, language, expression, false);
        }

        /// <summary>
        /// Fetches an instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="language"></param>
        /// <param name="expression"></param>
        /// <param name="uncommittedSnapshot"></param>
        public static DictionaryItem Fetch(IEntityAdapter adapter, String language, String expression, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Both key parts are added as clauses, so only an exact language and expression pair
            // matches.
            parameters.AddClauseParameter(LanguageFieldID, language);
            parameters.AddClauseParameter(ExpressionFieldID, expression);

            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches an instance according to the specified persistence information.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="parameters"></param>
        public static DictionaryItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The adapter decides what is returned when nothing matches.
            return adapter.Fetch<DictionaryItem>(parameters);
        }

        /// <summary>
        /// Efficiently deletes specified entity in the data source specified by the corresponding adapter.
        /// </summary>
        /// <param name="adapter"></param>
        /// <param name="language"></param>
        /// <param name="expression"></param>
        public static Boolean Delete(IEntityAdapter adapter, String language, String expression)
        {
            // A key-only item with both parts set identifies the row to delete.
            DictionaryItem ent = new DictionaryItem(language, expression);
            // Returns false rather than throwing when the delete does not succeed.
            return (adapter.TryDelete(ent).IsSucceeded);
        }

        #endregion

        #region Implementations of abstract methods

        /// <summary>
        /// No child entities exist, so there is nothing to propagate.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) { }

        #endregion
    }
}
