using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// Holds one saved search, keyed by the integer ID alone. Mandant, user name, class, filter
		/// and criteria are all optional here.
		/// </summary>
		[Serializable]
		public class USysSearchItem : EntityItem
		{
			/// <summary>
			/// ID is the only key part. Mandant and UserName are plain data columns, unlike in the
			/// other system tables.
			/// </summary>
			public const string IDFieldID = "ID";
			public const string MandantFieldID = "Mandant";
			public const string UserNameFieldID = "UserName";
			/// <summary>
			/// The property is named ClassValue but it maps to the column "Class". Renaming the
			/// property leaves the column unchanged.
			/// </summary>
			public const string ClassValueFieldID = "Class";
			public const string FilterFieldID = "Filter";
			public const string CriteriaFieldID = "Criteria";
			public const string TimestampFieldID = "Timestamp";
			/// <summary>
			///		Initializes a new USysSearchItem instance.
			/// </summary>
			public USysSearchItem()
			{
			}

			/// <summary>
			///		Initializes a new USysSearchItem instance.
			/// </summary>
			public USysSearchItem(System.Int32 iD)
			{
				// Sets only the ID. All other fields remain unset.
				this.ID = iD;
			}

			/// <summary>
			///		Initializes a new USysSearchItem instance.
			/// </summary>
			public USysSearchItem(USysSearchItem source)
			{
				// Copies the given item's state through the base Clone.
				this.Clone(source);
			}
		
			///<summary>The ID of the USysSearchItem.</summary>
			public System.Int32 ID
			{
				get { return (System.Int32) this.GetInt32(IDFieldID); }
				set { this[IDFieldID] = value; }
			}
			///<summary>The mandant the search is related to.</summary>
			public System.Nullable<System.Int16> Mandant
			{
				// Mandant is nullable here, so a search may have no mandant at all. MandantValue
				// reads the same field as a plain Int16.
				get { return (System.Nullable<System.Int16>) this.GetNullableInt16(MandantFieldID); }
				set { this[MandantFieldID] = value; }
			}
			/// <summary>
			/// Hidden from binding. It reads the same field as Mandant through GetInt16, not
			/// GetNullableInt16.
			/// </summary>
			[HiddenForDataBinding]
			[Browsable(false)]
			public System.Int16 MandantValue
			{
				get { return (System.Int16) this.GetInt16(MandantFieldID); }
			}
			///<summary>The user the search is related to.</summary>
			public System.String UserName
			{
				// Nullable string, so a search need not belong to a user.
				get { return (System.String) this.GetNullableString(UserNameFieldID); }
				set { this[UserNameFieldID] = value; }
			}
			/// <summary>
			/// Hidden plain-getter counterpart of UserName, over the same field.
			/// </summary>
			[HiddenForDataBinding]
			[Browsable(false)]
			public System.String UserNameValue
			{
				get { return (System.String) this.GetString(UserNameFieldID); }
			}
			///<summary>The search class.</summary>
			public System.String ClassValue
			{
				get { return (System.String) this.GetNullableString(ClassValueFieldID); }
				set { this[ClassValueFieldID] = value; }
			}
			/// <summary>
			/// Hidden plain-getter counterpart of ClassValue, over the "Class" column.
			/// </summary>
			[HiddenForDataBinding]
			[Browsable(false)]
			public System.String ClassValueValue
			{
				get { return (System.String) this.GetString(ClassValueFieldID); }
			}
			///<summary>The search filter.</summary>
			public System.String Filter
			{
				get { return (System.String) this.GetNullableString(FilterFieldID); }
				set { this[FilterFieldID] = value; }
			}
			/// <summary>
			/// Hidden plain-getter counterpart of Filter.
			/// </summary>
			[HiddenForDataBinding]
			[Browsable(false)]
			public System.String FilterValue
			{
				get { return (System.String) this.GetString(FilterFieldID); }
			}
			///<summary>The search criteria.</summary>
			public System.String Criteria
			{
				get { return (System.String) this.GetNullableString(CriteriaFieldID); }
				set { this[CriteriaFieldID] = value; }
			}
			/// <summary>
			/// Hidden plain-getter counterpart of Criteria.
			/// </summary>
			[HiddenForDataBinding]
			[Browsable(false)]
			public System.String CriteriaValue
			{
				get { return (System.String) this.GetString(CriteriaFieldID); }
			}
			/// <summary>
			/// Hidden from binding. It is carried on the item with its other fields.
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
				// Must name this class for type checks in the base.
				get { return typeof(USysSearchItem);  }
			}


			/// <summary>
			/// Creates a <see cref="USysSearchItem"></see> using an adapter and a specific I d.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="iD">An integer representing the ID value in the database</param>
			/// <returns>The <see cref="USysSearchItem"></see></returns>
			public static USysSearchItem Create(IEntityAdapter adapter, System.Int32 iD)
			{
				// Builds the item in memory with the given ID and attaches the adapter. Nothing is
				// saved here.
				USysSearchItem result = new USysSearchItem(iD);
				result.Adapter = adapter;
				return result;	
			}

			#region Fetch
			/// <summary>
			/// Populates a <see cref="USysSearchItem"></see> using an adapter and a specific I d.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="iD">An integer representing the ID value in the database</param>
			/// <returns>The <see cref="USysSearchItem"></see></returns>
			public static USysSearchItem Fetch(IEntityAdapter adapter, System.Int32 iD)
			{
				// Same as the overload below with uncommittedSnapshot false.
				return Fetch(adapter, iD, false);
			}

			/// <summary>
			/// Populates a <see cref="USysSearchItem"></see> using an adapter and a specific I d.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="iD">An integer representing the ID value in the database</param>
			///<param name="uncommittedSnapshot">Specifies if the record will be searched for uncommitted transactions.</param>
			/// <returns>The <see cref="USysSearchItem"></see></returns>
			public static USysSearchItem Fetch(IEntityAdapter adapter, System.Int32 iD, bool uncommittedSnapshot)
			{
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				// The ID alone identifies the row.
				queryParameters.AddClauseParameter(USysSearchItem.IDFieldID, iD);
				return USysSearchItem.Fetch(adapter, queryParameters);
			}

			/// <summary>
			/// Populates a <see cref="USysSearchItem"></see> using an adapter and a specific <see cref="QueryParameterList"/>
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="parameters">A <see cref="QueryParameterList"/> controlling the part of the database to retrieve.</param>
			/// <returns>The <see cref="USysSearchItem"></see></returns>
			public static USysSearchItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				// What comes back when no row matches is decided by the adapter.
				return adapter.Fetch<USysSearchItem>(parameters);
			}
			#endregion Fetch

			#region Delete
			/// <summary>
			/// Deletes a <see cref="USysSearchItem"></see> using an adapter and a specific primary key.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="iD">An integer representing the ID value in the database</param>
			/// <returns>true if the deletion was successful; otherwise false.</returns>
			public static bool Delete(IEntityAdapter adapter, System.Int32 iD)
			{
				// A temporary item holding only the ID is enough to target the row.
				USysSearchItem tempItem = new USysSearchItem(iD);
				return adapter.TryDelete(tempItem).IsSucceeded;
			}
			#endregion Delete
			/// <summary>
			/// Empty, since this entity has no child relation to sync.
			/// </summary>
			protected override void UpdateConstrainedData(IEntityItem childEntity)
			{ 
			}

		}
}
