/*
 * Describes a relation from a table to a TargetTable as a DataContainer keyed by name, with a
 * child collection of source/target column pairs. ColumnPair derives its own key from both column
 * names, and ColumnPairCollection holds the pairs.
 */
using System;

using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common.Database
{
	/// <summary>
	/// Summary description for RelationInfo.
	/// </summary>
	[Serializable]
	public class RelationInfo : DataContainer
	{
		public RelationInfo()
		{
		}

		public RelationInfo(String name)
		{
			this["Name"] = name;
			KeyValue = name;
		}

		public string Name
		{
			get { return GetValue<string>("Name"); }
			set
			{
				this["Name"] = value;
				KeyValue = value;
			}
		}

		public string TargetTable
		{
			get { return GetValue<string>("TargetTable"); }
			set { this["TargetTable"] = value; }
		}

		/// <summary>
		/// AddColumnPair adds through this property, so pairs land in the child collection stored
		/// under ColumnPairs.
		/// </summary>
		public ColumnPairCollection ColumnPairs
		{
			get { return GetChild("ColumnPairs", () => new ColumnPairCollection()); }
			set { SetChild(value, "ColumnPairs"); }
		}

		public void AddColumnPair(ColumnPair columnPair)
		{
			ColumnPairs.Add(columnPair);
		}
	}

	public class ColumnPair : DataContainer
	{
		public ColumnPair()
		{
		}

		public ColumnPair(String sourceColumn, String targetColumn)
		{
			this["SourceColumn"] = sourceColumn;
			this["TargetColumn"] = targetColumn;
			// The key joins both names with an equals sign: for example, source CustomerId and
			// target Id give CustomerId=Id. Each setter rebuilds the key from the current value of
			// the other column, so the key tracks both columns.
			KeyValue = SourceColumn + "=" + TargetColumn;
		}

		public String SourceColumn
		{
			get { return GetValue<String>("SourceColumn"); }
			set
			{
				this["SourceColumn"] = value;
				KeyValue = value + "=" + TargetColumn;
			}
		}

		public string TargetColumn
		{
			get { return GetValue<String>("TargetColumn"); }
			set
			{
				this["TargetColumn"] = value;
				KeyValue = SourceColumn + "=" + value;
			}
		}
	}

	[Serializable]
	public class ColumnPairCollection : DataContainerSet<ColumnPair>
	{
		public ColumnPairCollection()
		{
		}

		public ColumnPairCollection(IDataContainerElement element)
			: base(element)
		{
		}
		public override String ToString()
		{
			return String.Format("ColumnPairCollection: Count={0}", Count);
		}
	}
}
