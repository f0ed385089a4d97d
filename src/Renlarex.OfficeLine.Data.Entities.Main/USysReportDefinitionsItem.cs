using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// Holds one stored report definition. Mandant and KeyValue form the key, Options is an
		/// optional string, and Data holds the definition as bytes.
		/// </summary>
		[Serializable]
		public class USysReportDefinitionsItem : EntityItem
		{
			public const string MandantFieldID = "Mandant";
			public const string KeyValueFieldID = "KeyValue";
			public const string OptionsFieldID = "Options";
			public const string DataFieldID = "Data";
			public const string TimestampFieldID = "Timestamp";
			/// <summary>
			///		Initializes a new USysReportDefinitionsItem instance.
			/// </summary>
			public USysReportDefinitionsItem()
			{
			}

			/// <summary>
			///		Initializes a new USysReportDefinitionsItem instance.
			/// </summary>
			public USysReportDefinitionsItem(System.Int16 mandant, System.String keyValue)
			{
				// Only the two key parts are set. Options and Data stay unset until assigned.
				this.Mandant = mandant;
				this.KeyValue = keyValue;
			}

			/// <summary>
			///		Initializes a new USysReportDefinitionsItem instance.
			/// </summary>
			public USysReportDefinitionsItem(USysReportDefinitionsItem source)
			{
				// Copies the given item's state through the base Clone.
				this.Clone(source);
			}
		
			/// <summary>
			/// The first key part, also used alone by the set fetch.
			/// </summary>
			public System.Int16 Mandant
			{
				get { return (System.Int16) this.GetInt16(MandantFieldID); }
				set { this[MandantFieldID] = value; }
			}
			///<summary>Defines the primary key.</summary>
			public System.String KeyValue
			{
				get { return (System.String) this.GetString(KeyValueFieldID); }
				set { this[KeyValueFieldID] = value; }
			}
			public System.String Options
			{
				// Options reads through the nullable getter. OptionsValue reads the same field
				// through the plain string getter.
				get { return (System.String) this.GetNullableString(OptionsFieldID); }
				set { this[OptionsFieldID] = value; }
			}
			/// <summary>
			/// Hidden from binding so only Options appears in bound views.
			/// </summary>
			[HiddenForDataBinding]
			[Browsable(false)]
			public System.String OptionsValue
			{
				get { return (System.String) this.GetString(OptionsFieldID); }
			}
			///<summary>Contains the report definition in a binary form.</summary>
			public System.Byte[] Data
			{
				// Holds the report definition in binary form. Data and DataValue use the same
				// GetBytes call on DataFieldID.
				get { return (System.Byte[]) this.GetBytes(DataFieldID); }
				set { this[DataFieldID] = value; }
			}
			/// <summary>
			/// Read-only and hidden from binding. It returns the same bytes as Data.
			/// </summary>
			[HiddenForDataBinding]
			[Browsable(false)]
			public System.Byte[] DataValue
			{
				get { return (System.Byte[]) this.GetBytes(DataFieldID); }
			}
			/// <summary>
			/// Hidden from binding. It is carried on the item and written back with it.
			/// </summary>
			[HiddenForDataBinding]
			[Browsable(false)]
			public System.Byte[] Timestamp
			{
				get { return (System.Byte[]) this.GetBytes(TimestampFieldID); }
				set { this[TimestampFieldID] = value; }
			}

			public override Type EntityType
			{
				// Must name this class for the base to create and recognise the entity type.
				get { return typeof(USysReportDefinitionsItem);  }
			}


			/// <summary>
			/// Creates a <see cref="USysReportDefinitionsItem"></see> using an adapter and a specific mandant and key value.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="mandant">An integer representing the Mandant value in the database</param>
			/// <param name="keyValue">A string representing the KeyValue value in the database</param>
			/// <returns>The <see cref="USysReportDefinitionsItem"></see></returns>
			public static USysReportDefinitionsItem Create(IEntityAdapter adapter, System.Int16 mandant, System.String keyValue)
			{
				// Builds the item in memory with its key and attaches the adapter. It is not saved
				// here.
				USysReportDefinitionsItem result = new USysReportDefinitionsItem(mandant, keyValue);
				result.Adapter = adapter;
				return result;	
			}

			#region Fetch
			/// <summary>
			/// Populates a <see cref="USysReportDefinitionsItem"></see> using an adapter and a specific mandant and key value.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="mandant">An integer representing the Mandant value in the database</param>
			/// <param name="keyValue">A string representing the KeyValue value in the database</param>
			/// <returns>The <see cref="USysReportDefinitionsItem"></see></returns>
			public static USysReportDefinitionsItem Fetch(IEntityAdapter adapter, System.Int16 mandant, System.String keyValue)
			{
				// Same as the overload below with uncommittedSnapshot false.
				return Fetch(adapter, mandant, keyValue, false);
			}

			/// <summary>
			/// Populates a <see cref="USysReportDefinitionsItem"></see> using an adapter and a specific mandant and key value.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="mandant">An integer representing the Mandant value in the database</param>
			/// <param name="keyValue">A string representing the KeyValue value in the database</param>
			///<param name="uncommittedSnapshot">Specifies if the record will be searched for uncommitted transactions.</param>
			/// <returns>The <see cref="USysReportDefinitionsItem"></see></returns>
			public static USysReportDefinitionsItem Fetch(IEntityAdapter adapter, System.Int16 mandant, System.String keyValue, bool uncommittedSnapshot)
			{
				// A fresh list per call so flags and clauses are not shared.
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				// Both key parts are required. Mandant alone would match every definition of the
				// mandant.
				queryParameters.AddClauseParameter(USysReportDefinitionsItem.MandantFieldID, mandant);
				queryParameters.AddClauseParameter(USysReportDefinitionsItem.KeyValueFieldID, keyValue);
				return USysReportDefinitionsItem.Fetch(adapter, queryParameters);
			}

			/// <summary>
			/// Populates a <see cref="USysReportDefinitionsItem"></see> using an adapter and a specific <see cref="QueryParameterList"/>
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="parameters">A <see cref="QueryParameterList"/> controlling the part of the database to retrieve.</param>
			/// <returns>The <see cref="USysReportDefinitionsItem"></see></returns>
			public static USysReportDefinitionsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				// What comes back when no row matches is decided by the adapter.
				return adapter.Fetch<USysReportDefinitionsItem>(parameters);
			}
			#endregion Fetch

			#region Delete
			/// <summary>
			/// Deletes a <see cref="USysReportDefinitionsItem"></see> using an adapter and a specific primary key.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="mandant">An integer representing the Mandant value in the database</param>
			/// <param name="keyValue">A string representing the KeyValue value in the database</param>
			/// <returns>true if the deletion was successful; otherwise false.</returns>
			public static bool Delete(IEntityAdapter adapter, System.Int16 mandant, System.String keyValue)
			{
				// A key-only temporary item identifies the row. The definition bytes are never
				// loaded for the delete.
				USysReportDefinitionsItem tempItem = new USysReportDefinitionsItem(mandant, keyValue);
				// The outcome reduces to true or false, and the failure detail is dropped.
				return adapter.TryDelete(tempItem).IsSucceeded;
			}
			#endregion Delete
			/// <summary>
			/// Empty because no child relation exists whose key would need syncing.
			/// </summary>
			protected override void UpdateConstrainedData(IEntityItem childEntity)
			{ 
			}

		}
}
