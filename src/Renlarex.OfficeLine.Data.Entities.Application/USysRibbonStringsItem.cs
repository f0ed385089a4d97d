using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
	/// <summary>
	/// 
	/// <para>Represents a record of the USysRibbonStrings data table in the OfficeLine Application database.</para>
	/// <para>Class description: based on EntityItem.</para>
	/// </summary>
	[SerializableAttribute()]
	public class USysRibbonStringsItem : EntityItem
	{
		#region FieldID Definitions

		/// <summary>
		/// Field identifier for Property ControlID des Ribbons. nvarchar(128) Allow DBNull: False.
		/// </summary>
		public const string ControlIDFieldID = "ControlID";
		/// <summary>
		/// Field identifier for Property Label des Ribbons. nvarchar(512) Allow DBNull: False.
		/// </summary>
		public const string LabelFieldID = "Label";
		/// <summary>
		/// Field identifier for Property ScreenTip des Ribbons. varchar(512) Allow DBNull: True.
		/// </summary>
		public const string ScreenTipFieldID = "ScreenTip";
		/// <summary>
		/// Field identifier for Property KeyTip des Ribbons. varchar(512) Allow DBNull: True.
		/// </summary>
		public const string KeyTipFieldID = "KeyTip";
		/// <summary>
		/// Field identifier for Property Timestamp des Ribbons. timestamp Allow DBNull: True.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion


		#region Constructors

		/// <summary>
		/// Initializes a new empty instance of the USysRibbonStringsItem class.
		/// </summary>
		public USysRibbonStringsItem()
			: base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the USysRibbonStringsItem class that contains the given data.
		/// </summary>
		/// <param name="controlID">The initial value for Property ControlID.</param>
		public USysRibbonStringsItem(string controlID)
		{
			// ControlID alone is the key.
			ControlID = controlID;
		}

		/// <summary>
		/// Initializes a new instance of the USysRibbonStringsItem class that contains the given data.
		/// </summary>
		/// <param name="source">A source entity for cloning.</param>
		public USysRibbonStringsItem(USysRibbonStringsItem source)
		{
			// The fields are copied from source by the base Clone.
			Clone(source);
		}

		#endregion

		#region Properties

		/// <summary>
		/// 
		/// <para>Gets or sets the ControlID of this Ribbon.</para>
		/// <para>Property description: eindeutige Schlüssel</para>
		/// </summary>
		public string ControlID
		{
			get { return GetString(ControlIDFieldID); }
			set { this[ControlIDFieldID] = value; }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the Label of this Ribbon.</para>
		/// <para>Property description: Text für Bedienelement</para>
		/// </summary>
		public string Label
		{
			// Label never allows DBNull but is not set by the key constructor, so it must be
			// filled before saving.
			get { return GetString(LabelFieldID); }
			set { this[LabelFieldID] = value; }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the ScreenTip of this Ribbon.</para>
		/// <para>Property description: Text für Rollup-Hinweis</para>
		/// </summary>
		public string ScreenTip
		{
			// ScreenTip and KeyTip allow DBNull; each has a plain-string Value twin.
			get { return GetNullableString(ScreenTipFieldID); }
			set { this[ScreenTipFieldID] = value; }
		}

		/// <summary>
		/// 
		/// <para>ReadOnly Property for Feld ScreenTip. (Container class: HiddenForDataBinding)</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ScreenTipValue
		{
			// Reads ScreenTip through GetString for callers that do not handle DBNull; hidden from
			// binding.
			get { return GetString(ScreenTipFieldID); }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the KeyTip of this Ribbon.</para>
		/// <para>Property description: Nullable property for Feld KeyTip.</para>
		/// </summary>
		public string KeyTip
		{
			get { return GetNullableString(KeyTipFieldID); }
			set { this[KeyTipFieldID] = value; }
		}

		/// <summary>
		/// 
		/// <para>ReadOnly Property for Feld KeyTip. (Container class: HiddenForDataBinding)</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string KeyTipValue
		{
			get { return GetString(KeyTipFieldID); }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the Timestamp of this Ribbon.</para>
		/// <para>Property description: automatische Zeitmarke</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// Row version set by the database; hidden from binding.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region Type Specific

		/// <summary>
		/// 
		/// <para>Returns the runtime type of this EntityItem instance.</para>
		/// <para>Method description: Implements EntityItem.EntityType.</para>
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(USysRibbonStringsItem); }
		}


		/// <summary>
		/// Creates a new bound instance of the USysRibbonStringsItem class.
		/// </summary>
		public static USysRibbonStringsItem Create(IEntityAdapter adapter, string controlID)
		{
			// Only binds the adapter; Label still has to be set before saving.
			USysRibbonStringsItem item = new USysRibbonStringsItem(controlID);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Retrieves a single instance of the USysRibbonStringsItem type.
		/// </summary>
		public static USysRibbonStringsItem Fetch(IEntityAdapter adapter, string controlID)
		{
			// Reads committed data by default.
			return USysRibbonStringsItem.Fetch(adapter,controlID, false);
		}

		/// <summary>
		/// Retrieves a single instance of the USysRibbonStringsItem type.
		/// </summary>
		public static USysRibbonStringsItem Fetch(IEntityAdapter adapter, string controlID, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			qpl.AddClauseParameter(ControlIDFieldID, controlID);
			return USysRibbonStringsItem.Fetch(adapter, qpl);
		}

		/// <summary>
		/// Retrieves a single instance of the USysRibbonStringsItem type.
		/// </summary>
		public static USysRibbonStringsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysRibbonStringsItem>(parameters);
		}

		/// <summary>
		/// Deletes the Ribbons instance instance identified by the given key values.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string controlID)
		{
			// A bare key-only item is enough for the delete.
			USysRibbonStringsItem item = new USysRibbonStringsItem(controlID);
			// Returns false when the delete does not succeed instead of throwing.
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// 
		/// <para>Keeps local data constraints synchronized for a given child.</para>
		/// <para>Method description: Overrides EntityItem.UpdateConstrainedData.</para>
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion

	}
}
