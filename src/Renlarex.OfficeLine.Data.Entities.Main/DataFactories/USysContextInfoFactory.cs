/*
 * Gives callers create, fetch, delete and list calls for context-info entities keyed by a byte
 * array. Each method forwards the Adapter from the EntityFactory base to a static method on
 * USysContextInfoItem or USysContextInfoSet and returns that method's result unchanged. The class
 * declares no fields of its own.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	using System;

	using Renlarex.OfficeLine.Data;
	
	public class USysContextInfoFactory : EntityFactory<USysContextInfoItem, USysContextInfoSet>
	{
		public USysContextInfoFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		public USysContextInfoItem Create(Byte[] contextInfo)
		{
			return USysContextInfoItem.Create(this.Adapter, contextInfo);
		}
		
		/// <summary>
		/// Passes false for uncommittedSnapshot. The byte-array key is handed on as given, with no
		/// null or length check at this level.
		/// </summary>
		public USysContextInfoItem GetItem(Byte[] contextInfo)
		{
			return USysContextInfoItem.Fetch(this.Adapter, contextInfo, false);
		}

		public USysContextInfoItem GetItem(Byte[] contextInfo, Boolean uncommittedSnapshot)
		{
			return USysContextInfoItem.Fetch(this.Adapter, contextInfo, uncommittedSnapshot);
		}
		
		public Boolean Delete(Byte[] contextInfo)
		{
			return USysContextInfoItem.Delete(this.Adapter, contextInfo);
		}

		
		/// <summary>
		/// Fetches the whole set with no filter argument, defaulting uncommittedSnapshot to false.
		/// </summary>
		public USysContextInfoSet GetList()
		{
			return USysContextInfoSet.Fetch(this.Adapter, false);
		}
		
		public USysContextInfoSet GetList(Boolean uncommittedSnapshot)
		{
			return USysContextInfoSet.Fetch(this.Adapter, uncommittedSnapshot);
		}
	}
}
