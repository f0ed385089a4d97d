#pragma warning disable 1591

using System;
using System.ComponentModel;
using System.Security.Permissions;
using Renlarex.OfficeLine.Data;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Stores the application username for a session, keyed by the binary ContextInfo value.
	/// </summary>
	[Serializable]
	public class USysContextInfoItem: EntityItem
	{
		public const string ContextInfoFieldID = "ContextInfo";
		public const string ApplicationUsernameFieldID = "ApplicationUsername";
		public const string UpdatedAtFieldID = "UpdatedAt";
		public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// Konstruktor domyœlny - wymagany przez mechanizm serializacji.
		/// </summary>
		public USysContextInfoItem()
		{
		}

		/// <summary>
		/// Tworzy obiekt wype³niaj¹c podane pola wartoœciami.
		/// </summary>
		public USysContextInfoItem(byte[] contextInfo)
		{
			// The key is a byte array that is passed through to the database as is.
			ContextInfo = contextInfo;
		}

		/// <summary>
		/// Tworzy obiekt klonuj¹c parametry z repliki przekazanej w parametrze.
		/// </summary>
		/// <param name="source">Replika, z której pobierane s¹ wartoœci tworz¹ce nowy obiekt.</param>
		public USysContextInfoItem(USysContextInfoItem source)
		{
			Clone(source);
		}
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola ContextInfo.
		/// </summary>
		public byte[] ContextInfo
		{
			// This property is the primary key, so changing it on a fetched item changes which row
			// the item refers to.
			get { return GetBytes(ContextInfoFieldID); }
			set { this[ContextInfoFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola ApplicationUsername.
		/// </summary>
		public string ApplicationUsername
		{
			get { return GetString(ApplicationUsernameFieldID); }
			set { this[ApplicationUsernameFieldID] = value; }
		}
		
		/// <summary>
		/// Pobiera lub ustawia wartoœæ pola UpdatedAt.
		/// </summary>
		public DateTime UpdatedAt
		{
			get { return GetDateTime(UpdatedAtFieldID); }
			set { this[UpdatedAtFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp 
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		
		public override System.Type EntityType
		{
			get { return typeof(Renlarex.OfficeLine.Data.Entities.Main.USysContextInfoItem); }
		}	
		
		public static USysContextInfoItem Create(IEntityAdapter adapter, byte[] contextInfo)
		{
			return new USysContextInfoItem(contextInfo) {Adapter = adapter};
		}
		
		/// <summary>
		/// Wype³nia obiekt odczytuj¹c rekord bazy danych, którego klucz by³ podany.
		/// </summary>
		public static USysContextInfoItem Fetch(IEntityAdapter adapter, byte[] contextInfo)
		{
			return Fetch(adapter, contextInfo, false);
		}

		/// <summary>
		/// The row is matched on the binary ContextInfo column.
		/// </summary>
		public static USysContextInfoItem Fetch(IEntityAdapter adapter, byte[] contextInfo, bool uncommittedSnapshot)
		{
			var p = new QueryParameterList();
			p.UncommittedSnapshot = uncommittedSnapshot;
			p.AddClauseParameter(ContextInfoFieldID, contextInfo);
			return Fetch(adapter, p);
		}
		
		public static USysContextInfoItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysContextInfoItem>(parameters);
		}

		/// <summary>
		/// Deletes by the binary key alone and returns false on failure.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, byte[] contextInfo)
		{
			var instance = new USysContextInfoItem(contextInfo);
			return adapter.TryDelete(instance).IsSucceeded;
		}
		
		/// <summary>
		/// The context table has no child entities to update.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	} //USysContextInfoItem
} //Namespace

#pragma warning restore 1591
