/*
 * Deletes rows from the compiled-metadata cache table with a T-SQL batch. The batch first checks
 * sys.objects for the table, then deletes either every row or only the rows matching the filters
 * set on a ResetParams. GetSql and AppendParams must receive the same ResetParams, so that each
 * @name written into the WHERE clause gets a matching parameter; Reset passes the same object to
 * both. All SQL text is assembled in one static StringBuilder shared by all calls, and
 * AddCondition writes into it directly.
 */
using Renlarex.OfficeLine.Data;
using System;
using System.Text;

namespace Renlarex.OfficeLine.Engine
{
	public class CompiledMetadataCacheTools
	{
		public const string MetadataTable       = "USysCompiledMetadataCache_3";
		/// <summary>
		/// The table name goes straight into the query text, which is fine here because it is a
		/// compile-time constant.
		/// </summary>
		public const string ExistsTableScript   = "select * from sys.objects where name = '"+MetadataTable+"'";


		private static readonly StringBuilder SqlBuilder = new StringBuilder();

		public static bool Reset(IGenericConnection connection)
		{
			return Reset(connection, null);
		}

		public static bool Reset(IGenericConnection connection, ResetParams resetParams)
		{
			try
			{
				var cmd = connection.CreateSqlStringCommand(GetSql(resetParams));

				AppendParams(cmd, resetParams);

				cmd.ExecuteNonQuery();
			}
			catch
			{
				// Any exception from building or running the command ends up here as false, so the
				// caller gets no detail about the cause.
				return false;
			}

			// If the table does not exist, the IF EXISTS guard makes the batch do nothing, and the
			// result is still true.
			return true;
		}

		internal static string GetSql(ResetParams resetParams)
		{
			SqlBuilder.Clear();

			// Direkt ganz am Anfang wird entschieden, ob die Tabelle vorhanden ist.
			// Falls die Tabelle nicht vorhanden ist, so wird dies in einem ersten
			// Schritt Fehlerfrei akzeptiert.
			SqlBuilder.Append("IF EXISTS("+ ExistsTableScript + ")");
			SqlBuilder.AppendLine();

			SqlBuilder.AppendLine("BEGIN");
			SqlBuilder.Append("DELETE FROM ");
			SqlBuilder.Append(MetadataTable);

			// Records the position just after the table name, so " WHERE " can be inserted there
			// once at least one condition has been written.
			int whereInser = SqlBuilder.Length;
			bool hasCondition = false;

			if (resetParams != null)
			{
				if (resetParams.OldData)
				{
					// This condition is checked first, so it never needs a leading " And ". For
					// example, with OldData and User set the statement becomes "DELETE FROM
					// USysCompiledMetadataCache_3 WHERE [Created] < @Created And [User] = @User".
					SqlBuilder.Append("[Created] < @Created");
					hasCondition = true;
				}
				if (!string.IsNullOrEmpty(resetParams.Application))
				{
					hasCondition = AddCondition("Application", hasCondition);
				}
				if (!string.IsNullOrEmpty(resetParams.Database))
				{
					hasCondition = AddCondition("Database", hasCondition);
				}
				if (!string.IsNullOrEmpty(resetParams.Key))
				{
					hasCondition = AddCondition("Key", hasCondition);
				}
				// Mandant is a nullable short, so zero is still used as a filter; only null skips
				// it.
				if (resetParams.Mandant!=null)
				{
					hasCondition = AddCondition("Mandant", hasCondition);
				}
				if (!string.IsNullOrEmpty(resetParams.ResourceType))
				{
					hasCondition = AddCondition("ResourceType", hasCondition);
				}
				if (!string.IsNullOrEmpty(resetParams.SecondKey))
				{
					hasCondition = AddCondition("SecondKey", hasCondition);
				}
				if (!string.IsNullOrEmpty(resetParams.User))
				{
					hasCondition = AddCondition("User", hasCondition);
				}

				// If the ResetParams is not null but has no field set, no WHERE is inserted and
				// every row is deleted, the same as passing null.
				if (hasCondition)
				{
					SqlBuilder.Insert(whereInser, " WHERE ");
				}

			}

			SqlBuilder.AppendLine();
			SqlBuilder.Append("END");

			return SqlBuilder.ToString();
		}

		private static bool AddCondition(string name, bool conditionWasAdded)
		{
			if (conditionWasAdded)
			{
				SqlBuilder.Append(" And ");
			}

			SqlBuilder.Append('[');
			SqlBuilder.Append(name);
			SqlBuilder.Append(']');
			SqlBuilder.Append(" = @");
			SqlBuilder.Append(name);

			return true;
		}

		internal static IGenericCommand AppendParams(IGenericCommand command, ResetParams resetParams)
		{
			if (resetParams == null)
				return command;

			if (resetParams.OldData)
			{
				// The cutoff is today's local midnight moved back three months. AddMonths clamps
				// the day, so a call on day 31 lands on the last day of a shorter target month.
				command.AppendInParameter("Created", typeof(DateTime), DateTime.Now.Date.AddMonths(-3));
			}
			if (!string.IsNullOrEmpty(resetParams.Application))
			{
				command.AppendInParameter("Application", typeof(string), resetParams.Application);
			}
			if (!string.IsNullOrEmpty(resetParams.Database))
			{
				command.AppendInParameter("Database", typeof(string), resetParams.Database);
			}
			if (!string.IsNullOrEmpty(resetParams.Key))
			{
				command.AppendInParameter("Key", typeof(string), resetParams.Key);
			}
			// The checks here mirror the ones in GetSql, so a parameter is added exactly when its
			// placeholder was written.
			if (resetParams.Mandant.HasValue)
			{
				command.AppendInParameter("Mandant", typeof(short), resetParams.Mandant);
			}
			if (!string.IsNullOrEmpty(resetParams.ResourceType))
			{
				command.AppendInParameter("ResourceType", typeof(string), resetParams.ResourceType);
			}
			if (!string.IsNullOrEmpty(resetParams.SecondKey))
			{
				command.AppendInParameter("SecondKey", typeof(string), resetParams.SecondKey);
			}
			if (!string.IsNullOrEmpty(resetParams.User))
			{
				command.AppendInParameter("User", typeof(string), resetParams.User);
			}

			return command;
		}

		/// <summary>
		/// Each string member that is set adds one equality filter, a non-null Mandant adds one as
		/// well, and OldData adds the age filter. All filters are combined with AND.
		/// </summary>
		public class ResetParams
		{
			public bool OldData { get; set; }
			public string ResourceType { get; set; }
			public string Database { get; set; }
			public string User { get; set; }
			public short? Mandant { get; set; }
			public string Application { get; set; }
			public string Key { get; set; }
			public string SecondKey { get; set; }
		}
	}
}
