/*
 * Maps one text entry to a row keyed by four fields: Textbaustein, Sprache, Klasse and Mandant.
 * Values live in the EntityItem base under the FieldID constants, with the key fields read through
 * non-nullable getters and the three text forms through nullable ones. The static Fetch overloads
 * turn a key into a QueryParameterList with one clause parameter per key field and pass it to the
 * adapter, while Delete builds a key-only item and asks the adapter to remove it.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Item for Entity Textbausteine mapped to table 'Textbausteine' in database.
	/// </summary>
	[Serializable]
	public class TextbausteineItem : EntityItem
	{
		#region Ctors
		/// <summary>
		/// Default constructor
		/// </summary>
		public TextbausteineItem(): base() { }

		/// <summary>
		/// Primary key fields constructor
		/// </summary>
		public TextbausteineItem(string textbaustein, string sprache, short klasse, short mandant)
		{
			// Sets only the four key fields; the text fields stay unset until assigned.
			Textbaustein = textbaustein;
			Sprache = sprache;
			Klasse = klasse;
			Mandant = mandant;
		}

		/// <summary>
		/// Copy constructor
		/// </summary>
		public TextbausteineItem(TextbausteineItem source)
		{
			// Uses the base Clone through the EntityItem cast to take over the source's field
			// values.
			Clone((EntityItem) source);
		}
		#endregion

		#region BusinessFields
		/// <summary>
		/// The first four constants name the key columns and are reused as clause parameter names
		/// in Fetch, so they must match the column names.
		/// </summary>
		public const string TextbausteinFieldID = "Textbaustein";
		public const string SpracheFieldID = "Sprache";
		public const string KlasseFieldID = "Klasse";
		public const string MandantFieldID = "Mandant";
		public const string TextFieldID = "Text";
		public const string TextHTMLFieldID = "TextHTML";
		public const string TextRTFFieldID = "TextRTF";
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Field properties

		public string Textbaustein
		{
			get
			{
				return GetString(TextbausteinFieldID);
			}
			set
			{
				this[TextbausteinFieldID] = value;
			}
		}
		public string Sprache
		{
			get
			{
				return GetString(SpracheFieldID);
			}
			set
			{
				this[SpracheFieldID] = value;
			}
		}
		public short Klasse
		{
			get
			{
				return GetInt16(KlasseFieldID);
			}
			set
			{
				this[KlasseFieldID] = value;
			}
		}
		public short Mandant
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
		/// Plain, HTML and RTF text are kept in three separate nullable columns; each has a hidden
		/// ...Value twin read through GetString.
		/// </summary>
		public string Text
		{
			get
			{
				return GetNullableString(TextFieldID);
			}
			set
			{
				this[TextFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public string TextValue
		{
			get
			{
				return GetString(TextFieldID);
			}
		}
		public string TextHTML
		{
			get
			{
				return GetNullableString(TextHTMLFieldID);
			}
			set
			{
				this[TextHTMLFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public string TextHTMLValue
		{
			get
			{
				return GetString(TextHTMLFieldID);
			}
		}
		public string TextRTF
		{
			get
			{
				return GetNullableString(TextRTFFieldID);
			}
			set
			{
				this[TextRTFFieldID] = value;
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public string TextRTFValue
		{
			get
			{
				return GetString(TextRTFFieldID);
			}
		}
		[HiddenForDataBindingAttribute, Browsable(false)]
		public byte[] Timestamp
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
		#endregion

		#region EntityType override
		/// <summary>
		/// Type of entity item
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(TextbausteineItem);
			}
		}
		#endregion

		#region Factory methods
		/// <summary>
		/// Creates a new instance of the EntityItem class.
		/// </summary>
		public static TextbausteineItem Create(
			IEntityAdapter adapter, string textbaustein, string sprache, short klasse, short mandant)
		{
			// Builds the item through the key constructor and ties it to the given adapter.
			TextbausteineItem result = new TextbausteineItem(textbaustein, sprache, klasse, mandant);
			result.Adapter = adapter;

			return result;
		}
		#endregion

		#region Fetch and Delete methods

		/// <summary>
		/// Fetches the TextbausteineItem based on its primary key
		/// </summary>
		public static TextbausteineItem Fetch(IEntityAdapter adapter, string textbaustein, string sprache, short klasse, short mandant)
		{
			// Delegates with a normal, locking read.
			return Fetch(adapter, textbaustein, sprache, klasse, mandant, false);
		
		}

		/// <summary>
		/// Fetches the TextbausteineItem based on its primary key
		/// </summary>
		public static TextbausteineItem Fetch(IEntityAdapter adapter, string textbaustein, string sprache, short klasse, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// One equality clause per key field; with all four given, at most one row should match
			// the key.
			parameters.AddClauseParameter(TextbausteinFieldID, (object) textbaustein);
			parameters.AddClauseParameter(SpracheFieldID, (object) sprache);
			parameters.AddClauseParameter(KlasseFieldID, (object) klasse);
			parameters.AddClauseParameter(MandantFieldID, (object) mandant);

			return Fetch(adapter, parameters);
		
		}

		/// <summary>
		/// Fetches the TextbausteineItem based on the query parameters specified
		/// </summary>
		public static TextbausteineItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Key lookups and any custom QueryParameterList both end in this adapter call.
			return adapter.Fetch<TextbausteineItem>(parameters);
		}

		/// <summary>
		/// Deletes a TextbausteineItem based on its primary key
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string textbaustein, string sprache, short klasse, short mandant)
		{
			// The item carries only the key fields, which is all the adapter receives to pick the
			// row to delete.
			TextbausteineItem block = new TextbausteineItem(textbaustein, sprache, klasse, mandant); 
			var result = adapter.TryDelete(block);
			// The outcome of TryDelete is reduced to a bool, so callers see success or failure
			// without the detail held in the result.
			return result.IsSucceeded;
		}
		#endregion

        #region Constrained data support

        /// <summary>
        /// Overrides the base hook with no action, so a child entity passed in leaves this item
        /// unchanged.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

        #endregion
	}
}
