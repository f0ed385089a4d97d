using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
	/// <summary>
	/// 
	/// <para>Represents a record of the USysRegistry data table in the OfficeLine Application database.</para>
	/// <para>Class description: based on EntityItem.</para>
	/// </summary>
	[SerializableAttribute()]
	public class USysRegistryItem : EntityItem
	{
		#region FieldID Definitions

		/// <summary>
		/// Field identifier for Property Token des Registrys. varchar(10) Allow DBNull: False.
		/// </summary>
		public const string TokenFieldID = "Token";
		/// <summary>
		/// Field identifier for Property Property des Registrys. char(80) Allow DBNull: False.
		/// </summary>
		public const string PropertyFieldID = "Property";
		/// <summary>
		/// Field identifier for Property Value des Registrys. char(125) Allow DBNull: True.
		/// </summary>
		public const string ValueFieldID = "Value";
		/// <summary>
		/// Field identifier for Property Country des Registrys. smallint Allow DBNull: False.
		/// </summary>
		public const string CountryFieldID = "Country";
		/// <summary>
		/// Field identifier for Property Option des Registrys. int Allow DBNull: True.
		/// </summary>
		public const string OptionFieldID = "Option";
		/// <summary>
		/// Field identifier for Property USysSignature des Registrys. varchar(32) Allow DBNull: True.
		/// </summary>
		public const string USysSignatureFieldID = "USysSignature";
		/// <summary>
		/// Field identifier for Property Timestamp des Registrys. timestamp Allow DBNull: True.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion


		#region Constructors

		/// <summary>
		/// Initializes a new empty instance of the USysRegistryItem class.
		/// </summary>
		public USysRegistryItem()
			: base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the USysRegistryItem class that contains the given data.
		/// </summary>
		/// <param name="token">The initial value for Property Token.</param>
		/// <param name="property">The initial value for Property Property.</param>
		/// <param name="country">The initial value for Property Country.</param>
		public USysRegistryItem(string token, string property, short country)
		{
			// Token, Property and Country together form the key; all three must be set before
			// Fetch, Delete or FindItem can find the row.
			Token = token;
			Property = property;
			Country = country;
		}

		/// <summary>
		/// Initializes a new instance of the USysRegistryItem class that contains the given data.
		/// </summary>
		/// <param name="source">A source entity for cloning.</param>
		public USysRegistryItem(USysRegistryItem source)
		{
			// The fields are copied from source by the base Clone.
			Clone(source);
		}

		#endregion

		#region Properties

		/// <summary>
		/// 
		/// <para>Gets or sets the Token of this Registry.</para>
		/// <para>Property description: Token ansprsechen</para>
		/// </summary>
		public string Token
		{
			get { return GetString(TokenFieldID); }
			set { this[TokenFieldID] = value; }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the Property of this Registry.</para>
		/// <para>Property description: eindeutiger Eigenschaftswert</para>
		/// </summary>
		public string Property
		{
			get { return GetString(PropertyFieldID); }
			set { this[PropertyFieldID] = value; }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the Value of this Registry.</para>
		/// <para>Property description: Eigenschaftswert</para>
		/// </summary>
		public string Value
		{
			// Value allows DBNull; ValueValue reads the same field as a plain string for code that
			// does not handle null.
			get { return GetNullableString(ValueFieldID); }
			set { this[ValueFieldID] = value; }
		}

		/// <summary>
		/// 
		/// <para>ReadOnly Property for Feld Value. (Container class: HiddenForDataBinding)</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ValueValue
		{
			get { return GetString(ValueFieldID); }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the Country of this Registry.</para>
		/// <para>Property description: Landeskennung</para>
		/// </summary>
		public short Country
		{
			get { return GetInt16(CountryFieldID); }
			set { this[CountryFieldID] = value; }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the Option of this Registry.</para>
		/// <para>Property description: Option fr den Benutzer selber.</para>
		/// </summary>
		public int? Option
		{
			// Option here allows DBNull, unlike the Option columns of USysPrinterDefs and
			// USysReports, so it is int?.
			get { return GetNullableInt32(OptionFieldID); }
			set { this[OptionFieldID] = value; }
		}

		/// <summary>
		/// 
		/// <para>ReadOnly Property for Feld Option. (Container class: HiddenForDataBinding)</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int OptionValue
		{
			// Reads through GetInt32 even when the column is DBNull, so a missing Option cannot be
			// told from a stored value this way.
			get { return GetInt32(OptionFieldID); }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the USysSignature of this Registry.</para>
		/// <para>Property description: eindeutige Signatur</para>
		/// </summary>
		public string USysSignature
		{
			// USysSignature allows DBNull and is not part of the key.
			get { return GetNullableString(USysSignatureFieldID); }
			set { this[USysSignatureFieldID] = value; }
		}

		/// <summary>
		/// 
		/// <para>ReadOnly Property for Feld USysSignature. (Container class: HiddenForDataBinding)</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string USysSignatureValue
		{
			get { return GetString(USysSignatureFieldID); }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the Timestamp of this Registry.</para>
		/// <para>Property description: Automatische Zeitmarke</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// Row version set by the database; hidden from binding and not used as a key.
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
			get { return typeof(USysRegistryItem); }
		}


		/// <summary>
		/// Creates a new bound instance of the USysRegistryItem class.
		/// </summary>
		public static USysRegistryItem Create(IEntityAdapter adapter, string token, string property, short country)
		{
			// Only binds the adapter; nothing is written until the adapter saves it.
			USysRegistryItem item = new USysRegistryItem(token, property, country);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Retrieves a single instance of the USysRegistryItem type.
		/// </summary>
		public static USysRegistryItem Fetch(IEntityAdapter adapter, string token, string property, short country)
		{
			// Reads committed data by default.
			return USysRegistryItem.Fetch(adapter,token, property, country, false);
		}

		/// <summary>
		/// Retrieves a single instance of the USysRegistryItem type.
		/// </summary>
		public static USysRegistryItem Fetch(IEntityAdapter adapter, string token, string property, short country, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			// All three key columns are added, so at most one row matches.
			qpl.AddClauseParameter(TokenFieldID, token);
			qpl.AddClauseParameter(PropertyFieldID, property);
			qpl.AddClauseParameter(CountryFieldID, country);
			return USysRegistryItem.Fetch(adapter, qpl);
		}

		/// <summary>
		/// Retrieves a single instance of the USysRegistryItem type.
		/// </summary>
		public static USysRegistryItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysRegistryItem>(parameters);
		}

		/// <summary>
		/// Deletes the Registrys instance instance identified by the given key values.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string token, string property, short country)
		{
			// A bare key-only item is enough for the delete; no fetch is done first.
			USysRegistryItem item = new USysRegistryItem(token, property, country);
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
