/*
 * Maps rows of the USysPreferences table to USysPreferencesItem, and whole result sets to
 * USysPreferencesSet, with the five strings UserName, App, Token, Resource and Property as the
 * key. Create, the keyed Fetch overloads, Delete and FindItem all take these five values in the
 * same order. The constructor copies them into the row, and Fetch turns them into clause
 * parameters named by the field ID constants. Every Fetch overload ends in the adapter's generic
 * Fetch, with the uncommitted-snapshot flag false unless a caller passes it.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Diese Klasse repräsentiert eine Datenzeile aus 
	/// der Tabelle "USysPreferences".
	/// </summary>
	[Serializable()]
	public class USysPreferencesItem : EntityItem
	{
		/// <summary>
		/// These column names are used both by the properties and by the Fetch clause parameters.
		/// The first five together form the key, so changing one of these strings changes both how
		/// the field is read and how it is queried.
		/// </summary>
		public const string UserNameFieldID       = "UserName";
		public const string AppFieldID            = "App";
		public const string TokenFieldID          = "Token";
		public const string ResourceFieldID       = "Resource";
		public const string PropertyFieldID       = "Property";
		public const string ValueFieldID          = "Value";
		public const string TimestampFieldID      = "Timestamp";

		public             USysPreferencesItem()
		{
		}

		/// <summary>
		/// Sets only the five key parts and leaves Value and Timestamp unset. Create and Delete
		/// both build their item through this constructor.
		/// </summary>
		public             USysPreferencesItem(System.String userName, System.String app, System.String token, System.String resource, System.String property)
		{
			this.UserName            = userName;
			this.App                 = app;
			this.Token               = token;
			this.Resource            = resource;
			this.Property            = property;
		}
		
		public             USysPreferencesItem(USysPreferencesItem source)
		{
			Clone(source);
		}

		///									<summary>
		/// 										Gibt den Primärschlüssel UserName zurück
		///										bzw. legt diesen fest.
		///									</summary>
		public System.String UserName
		{
			// Key parts are read with GetString, unlike Value below, which is read with
			// GetNullableString.
			get { return GetString(UserNameFieldID); }
			set { base[UserNameFieldID] = value; }
		}
		///									<summary>
		/// 										Gibt den Primärschlüssel App zurück
		///										bzw. legt diesen fest.
		///									</summary>
		public System.String App
		{
			get { return GetString(AppFieldID); }
			set { base[AppFieldID] = value; }
		}
		///									<summary>
		/// 										Gibt den Primärschlüssel Token zurück
		///										bzw. legt diesen fest.
		///									</summary>
		public System.String Token
		{
			get { return GetString(TokenFieldID); }
			set { base[TokenFieldID] = value; }
		}
		///									<summary>
		/// 										Gibt den Primärschlüssel Resource zurück
		///										bzw. legt diesen fest.
		///									</summary>
		public System.String Resource
		{
			get { return GetString(ResourceFieldID); }
			set { base[ResourceFieldID] = value; }
		}
		///									<summary>
		/// 										Gibt den Primärschlüssel Property zurück
		///										bzw. legt diesen fest.
		///									</summary>
		public System.String Property
		{
			get { return GetString(PropertyFieldID); }
			set { base[PropertyFieldID] = value; }
		}
		///	<summary>
		/// 	Gibt den Wert des Feldes Value zurück
		///		bzw. legt diesen fest.
		///	</summary>
		public System.String Value
		{
			// ValueValue reads the same column through GetString and is hidden from data binding
			// and the property browser, so bound views see only this nullable read.
			get { return GetNullableString(ValueFieldID); }
			set { base[ValueFieldID] = value; }
		}

		///	<summary>
		/// 	Gibt den effektiv gespeicherten Wert des Feldes Value zurück.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.String ValueValue
		{
			get { return GetString(ValueFieldID); }
		}

		///	<summary>
		/// 	Gibt den Wert des Feldes Timestamp zurück
		///		bzw. legt diesen fest.
		///	</summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.Byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { base[TimestampFieldID] = value; }
		}

		/// <summary>
		///		Gibt den Typ der Entität zurück.
		/// </summary>
		public override System.Type EntityType
		{
			get 
			{
				return typeof(USysPreferencesItem);
			}
		}
		
		public static USysPreferencesItem Create(IEntityAdapter adapter, System.String userName, System.String app, System.String token, System.String resource, System.String property)
		{
			// Create does not call the adapter itself; it only attaches the adapter to the new
			// item.
			var item = new USysPreferencesItem(userName, app, token, resource, property);
			item.Adapter = adapter;

			return item;
		}

		public static USysPreferencesItem Fetch(IEntityAdapter adapter, System.String userName, System.String app, System.String token, System.String resource, System.String property)
		{
			// Passes false for uncommittedSnapshot.
			return Fetch(adapter, userName, app, token, resource, property, false);
		}
		
		public static USysPreferencesItem Fetch(IEntityAdapter adapter, System.String userName, System.String app, System.String token, System.String resource, System.String property, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot	= uncommittedSnapshot;
			// Adds one clause parameter per key part, in key order. For example, userName "u", app
			// "a", token "t", resource "r" and property "p" give five clauses, one for each column
			// with its value.
			parameters.AddClauseParameter(USysPreferencesItem.UserNameFieldID, userName);
			parameters.AddClauseParameter(USysPreferencesItem.AppFieldID, app);
			parameters.AddClauseParameter(USysPreferencesItem.TokenFieldID, token);
			parameters.AddClauseParameter(USysPreferencesItem.ResourceFieldID, resource);
			parameters.AddClauseParameter(USysPreferencesItem.PropertyFieldID, property);
			
			return Fetch(adapter, parameters);
		}
		
		public static USysPreferencesItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysPreferencesItem>(parameters);
		}

		public static bool Delete(IEntityAdapter adapter, System.String userName, System.String app, System.String token, System.String resource, System.String property)
		{
			// The item holds only the key and no Timestamp. The returned bool is just the
			// IsSucceeded flag of the TryDelete result, so the reason for a failure is not passed
			// back.
			USysPreferencesItem item = new USysPreferencesItem(userName, app, token, resource, property);
			return adapter.TryDelete(item).IsSucceeded;
		}
		
		/// <summary>
		/// This override is empty, so no constrained data is updated for a child entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}

	/// <summary>
	/// Diese Klasse repräsentiert die Datenzeilen aus 
	/// der Tabelle "USysPreferences".
	/// </summary>
	[Serializable()]
	public class USysPreferencesSet : EntitySet<USysPreferencesItem>
	{
		public             USysPreferencesSet()
		{
		}

		public override Type EntityType
		{
			get 
			{
				return typeof(USysPreferencesItem);
			}
		}
		
		public static USysPreferencesSet Fetch(IEntityAdapter adapter)
		{
			// No clause parameters are added, so this loads the table with no key filter, across
			// all users and apps.
			return Fetch(adapter, false);
		}

		public static USysPreferencesSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			return Fetch(adapter, parameters);
		}

		public static USysPreferencesSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysPreferencesSet>(parameters);
		}

		public USysPreferencesItem FindItem(System.String userName, System.String app, System.String token, System.String resource, System.String property)
		{
			// Builds one equality predicate per key column, using the same column names as the
			// field ID constants, and returns whatever FindFirst yields for them.
			Renlarex.Core.ComponentModel.PredicatePropertyCollection predicates = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			predicates.AddEquals("UserName", userName);
			predicates.AddEquals("App", app);
			predicates.AddEquals("Token", token);
			predicates.AddEquals("Resource", resource);
			predicates.AddEquals("Property", property);
			

			return FindFirst(predicates);
		}
	}


}
