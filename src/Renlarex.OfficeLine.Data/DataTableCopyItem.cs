using System;
using System.Collections.Generic;

namespace Renlarex.OfficeLine.Data
{
	/// <summary>
	/// Describes a copy of rows from a source table to a target table.
	/// </summary>
	public class DataTableCopyItem
	{
		private string _sourceTableName;
		private string _sourceClause = string.Empty;
		private string[] _sourceFields;
		private string _targetTableName;
		private Dictionary<string, object> _nameObjectCollection;

		/// <summary>
		/// Create and initialize a new empty <see cref="DataTableCopyItem"/>.
		/// </summary>
		public DataTableCopyItem()
		{
			_nameObjectCollection = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
		}

		/// <summary>
		/// Create and initialize a new <see cref="DataTableCopyItem"/> with source table, target table and source clause.
		/// </summary>
		public DataTableCopyItem(string sourceTableName, string targetTableName, string sourceClause)
			:this()
		{
			_sourceTableName = sourceTableName;
			_targetTableName = targetTableName;
			SourceClause = sourceClause;
		}

		/// <summary>
		/// Gets or sets the name of the source table.
		/// </summary>
		public string SourceTableName{
			get{
				return _sourceTableName;
			}
			set{
				_sourceTableName = value;
			}
		}

		/// <summary>
		/// Gets or sets the WHERE clause applied to the source table.
		/// </summary>
		public string SourceClause
		{
			get { return _sourceClause; }

			set {
				if (string.IsNullOrEmpty(value)) {
					_sourceClause = string.Empty;
					return;
				}
				value = value.TrimStart(' ');
				if (value.StartsWith("WHERE", StringComparison.OrdinalIgnoreCase)) {
					_sourceClause = ' ' + value;
				} else {
					_sourceClause = " WHERE " + value;;
				}
			}
		}

		/// <summary>
		/// Gets or sets the source fields to copy.
		/// </summary>
		public string[] SourceFields{
			get{
				return _sourceFields;
			}
			set{
				_sourceFields = value;
			}
		}

		/// <summary>
		/// Gets or sets the name of the target table.
		/// </summary>
		public string TargetTableName{
			get{
				return _targetTableName;
			}
			set{
				_targetTableName = value;
			}
		}

		/// <summary>
		/// Adds a fixed value for a target field.
		/// </summary>
		public void AddFixedValue(string fieldName, object value){
			_nameObjectCollection.Add(fieldName, value);
		}

		internal Dictionary<string, object> FixedValues{
			get{
				return _nameObjectCollection;
			}
		}
	}
}
