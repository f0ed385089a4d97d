using System;
using System.Collections.Specialized;
using System.Globalization;

using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities
{
	/// <summary>
	/// Runs entity fetches, inserts, updates and deletes against an IGenericDevice, taking table
	/// metadata from the supplied provider. Fetches build a command from the query parameters, read
	/// rows into item containers with Fill, and set the state to Old or UncommittedSnapshot. Saves
	/// build commands through EntityCommandBuilder and, depending on EntitySaveOptions and whether
	/// the table has a row version or auto-increment key column, read values back into the item
	/// after the write or mark it ReadOnly. Results and failures come back as
	/// IDataAccessResultState values instead of exceptions, and multi-item saves are wrapped in one
	/// device transaction.
	/// </summary>
	public class EntityDeviceAdapter : EntityAdapter, IEntityTableInfoProvider
	{
		public EntityDeviceAdapter(IGenericDevice device, IEntityTableInfoProvider entityTableInfoProvider)
		{
			_device = device;
			_entityTableInfoProvider = entityTableInfoProvider;
		}

		public ITableInfo GetTableInfo(Type entityType)
		{
			return _entityTableInfoProvider.GetTableInfo(entityType);
		}

		/// <summary>
		/// Reads only the first row; the result count is 1 when a row was found and 0 otherwise,
		/// and any exception, including a null command, becomes a failed result.
		/// </summary>
		private static IDataAccessResultState TryFillItem(IEntityItem item, IGenericCommand command, bool uncommittedSnapshot)
		{
			try
			{
				if (command == null)
				{
					throw DataExceptionManager.ArgumentNull("command");
				}

				using (IGenericReader reader = command.ExecuteReader())
				{
					if (reader.Read())
					{
						FillItem(item, reader, uncommittedSnapshot);
						return DataAccessResultState.Succeeded(1);
					}
					return DataAccessResultState.Succeeded(0);
				}
			}
			catch (Exception ex)
			{
				return DataAccessResultState.FailedOnException(ex);
			}
		}

		private static void FillItem(IEntityItem item, IGenericReader reader, bool uncommittedSnapshot)
		{
			IEntityDataContainer container = item.Container;
			for (int i = 0, c = reader.FieldCount; i < c; i++)
			{
				container.Fill(reader.GetName(i), reader.GetValue(i));
			}

			// State is set after filling, because Fill records no changes. A read item is Old, so
			// its changes are saved as an update.
			item.State = uncommittedSnapshot ? EntityDataState.UncommittedSnapshot : EntityDataState.Old;
		}

		private static IDataAccessResultState TryFillList(IEntitySet list, IGenericCommand command, bool uncommittedSnapshot)
		{
			try
			{
				if (command == null)
				{
					throw DataExceptionManager.ArgumentNull("command");
				}

				using (IGenericReader reader = command.ExecuteReader())
				{
					FillList(list, reader, uncommittedSnapshot);
				}
				// Reports list.Count, the size of the whole set after filling, not only the rows
				// added by this read.
				return DataAccessResultState.Succeeded(list.Count);
			}
			catch (Exception ex)
			{
				return DataAccessResultState.FailedOnException(ex);
			}
		}

		private static void FillList(IEntitySet list, IGenericReader reader, bool uncommittedSnapshot)
		{
			string[] names = new string[reader.FieldCount];

			EntityDataState state = uncommittedSnapshot ? EntityDataState.UncommittedSnapshot : EntityDataState.Old;

			if (reader.Read())
			{
				// Column names are read once from the first row and reused for every later row,
				// since all rows of one reader share the same columns.
				reader.GetNames(names);
				FillItemInternal(list.AddFetched(), reader, state, names);

				while (reader.Read())
				{
					FillItemInternal(list.AddFetched(), reader, state, names);
				}
			}
		}

		private static void FillItemInternal(IEntityItem item, IGenericReader reader, EntityDataState state, string[] names)
		{
			object[] values = new object[reader.FieldCount];
			reader.GetValues(values);
			item.Container.Fill(names, values);
			item.State = state;
		}

		/// <summary>
		/// An update that affects no rows is returned as a Concurrency failure rather than a
		/// success with count 0; exceptions become a failed result.
		/// </summary>
		private static IDataAccessResultState TryUpdate(IGenericCommand command)
		{
			try
			{
				if (command == null)
				{
					throw DataExceptionManager.ArgumentNull("command");
				}

				int result = command.ExecuteNonQuery();
				if (result == 0)
				{
					return new DataAccessResultState(false, 0, DataAccessReasonForFailure.Concurrency);
				}
				return new DataAccessResultState(true, result, DataAccessReasonForFailure.None);
			}
			catch (Exception ex)
			{
				return new DataAccessResultState(ex);
			}
		}

		protected override IDataAccessResultState DoFillItem(IEntityItem item, QueryParameterList parameters)
		{
			IGenericCommand command = TableFetchCommand.CreateFetchCommand(_device, GetTableInfo(item.EntityType), parameters);
			return TryFillItem(item, command, parameters.UncommittedSnapshot);
		}

		protected override IDataAccessResultState DoFillList(IEntitySet list, QueryParameterList parameters)
		{
			IGenericCommand command = TableFetchCommand.CreateFetchCommand(_device, GetTableInfo(list.EntityType), parameters);
			return TryFillList(list, command, parameters.UncommittedSnapshot);
		}

		protected override IDataAccessResultState DoDelete(IEntityItem item)
		{
			return EntityCommandBuilder.CreateDeleteItemCommand(_device, GetTableInfo(item.EntityType), item).TryExecuteNonQuery().State;
		}

		protected override IDataAccessResultState DoUpdate(IEntityItem item, EntitySaveOptions options)
		{
			ITableInfo tableInfo = GetTableInfo(item.EntityType);
			bool optimisticConcurrencyIsEnabled = tableInfo.RowVersionColumn != null;
			// The update result is returned unchanged in every case; a failed or empty refresh
			// read afterwards does not turn it into a failure.
			IDataAccessResultState updateResult = TryUpdate(EntityCommandBuilder.CreateUpdateItemCommand(_device, tableInfo, item, options));
			if (updateResult.IsSucceeded)
			{
				if ((options & EntitySaveOptions.RereadAll) == EntitySaveOptions.RereadAll)
				{
					// RereadAll reloads the whole row by primary key, so values computed by the
					// database replace the local ones and the state becomes Old.
					using (GenericCommandReaderResult refreshResult = EntityCommandBuilder.CreateFetchByPkCommand(_device, tableInfo, item, null, false).TryExecuteReader())
					{
						if (refreshResult.State.IsSucceeded && refreshResult.ReturnedResult.Read())
						{
							FillItem(item, refreshResult.ReturnedResult, false);
						}
					}
				}
				else if ((options & EntitySaveOptions.Default) == EntitySaveOptions.Default)
				{
					if (optimisticConcurrencyIsEnabled)
					{
						// Only the row version is read back, giving the item the new version for
						// its next update.
						StringCollection columnsToRefresh = new StringCollection();
						columnsToRefresh.Add(tableInfo.RowVersionColumn.Name);
						using (GenericCommandReaderResult refreshResult = EntityCommandBuilder.CreateFetchByPkCommand(_device, tableInfo, item, columnsToRefresh, false).TryExecuteReader())
						{
							if (refreshResult.State.IsSucceeded && refreshResult.ReturnedResult.Read())
							{
								item.Container[tableInfo.RowVersionColumn.Name] = refreshResult.ReturnedResult.GetValue(tableInfo.RowVersionColumn.Name);
							}
						}
					}
				}
				else if (optimisticConcurrencyIsEnabled)
				{
					// Neither read-back ran, so the item holds a stale row version and is marked
					// ReadOnly.
					item.State = EntityDataState.ReadOnly;
				}
			}

			return updateResult;
		}

		protected override IDataAccessResultState DoInsert(IEntityItem item, EntitySaveOptions options)
		{
			IDataAccessResultState insertResult = null;
			ITableInfo tableInfo = GetTableInfo(item.EntityType);
			// The TAN value is assigned before any insert command is built, so the insert includes
			// it.
			SetTan(tableInfo, item);

			TableActionCommandBatch batch;
			bool hasAutoIncrementColumn = tableInfo.AutoIncrementColumn != null && tableInfo.AutoIncrementColumn.IsPrimaryKey;
			bool optimisticConcurrencyIsEnabled = tableInfo.RowVersionColumn != null;
			bool allowEmptyStrings = (options & EntitySaveOptions.AllowEmptyStrings) == EntitySaveOptions.AllowEmptyStrings;
			if ((options & EntitySaveOptions.RereadAll) == EntitySaveOptions.RereadAll)
			{
				batch = new TableActionCommandBatch(_device, tableInfo, allowEmptyStrings);
				EntityCommandBuilder.BuildInsertItemCommand(tableInfo, item, batch);

				if (hasAutoIncrementColumn)
				{
					// With an auto-increment primary key the new key is not known locally, so the
					// row is fetched with the after-insert query instead of by primary key.
					EntityCommandBuilder.BuildReFetchAfterInsertCommand(tableInfo, item, null, false, batch);
				}
				else
				{
					EntityCommandBuilder.BuildReFetchByPkCommand(tableInfo, item, null, false, batch);
				}

				// Insert and read-back run as one batch, so the first row read is the freshly
				// inserted record.
				using (GenericCommandReaderResult refreshResult = batch.GetBatchCommand().TryExecuteReader())
				{
					insertResult = refreshResult.State;
					if (insertResult.IsSucceeded && refreshResult.ReturnedResult.Read())
					{
						FillItem(item, refreshResult.ReturnedResult, false);
					}
				}
			}
			else if ((options & EntitySaveOptions.Default) == EntitySaveOptions.Default || hasAutoIncrementColumn)
			{
				if (optimisticConcurrencyIsEnabled || hasAutoIncrementColumn)
				{
					batch = new TableActionCommandBatch(_device, tableInfo, allowEmptyStrings);
					EntityCommandBuilder.BuildInsertItemCommand(tableInfo, item, batch);

					StringCollection columnsToRefresh = new StringCollection();
					if (hasAutoIncrementColumn)
					{
						columnsToRefresh.Add(tableInfo.AutoIncrementColumn.Name);
					}
					if (optimisticConcurrencyIsEnabled)
					{
						columnsToRefresh.Add(tableInfo.RowVersionColumn.Name);
					}

					if (hasAutoIncrementColumn)
					{
						EntityCommandBuilder.BuildReFetchAfterInsertCommand(tableInfo, item, columnsToRefresh, false, batch);
					}
					else
					{
						EntityCommandBuilder.BuildReFetchByPkCommand(tableInfo, item, columnsToRefresh, false, batch);
					}

					using (GenericCommandReaderResult refreshResult = batch.GetBatchCommand().TryExecuteReader())
					{
						insertResult = refreshResult.State;
						if (insertResult.IsSucceeded && refreshResult.ReturnedResult.Read())
						{
							if (optimisticConcurrencyIsEnabled)
							{
								// Fill is used so the read-back values are stored without being
								// recorded as changes.
								item.Container.Fill(tableInfo.RowVersionColumn.Name, refreshResult.ReturnedResult.GetValue(tableInfo.RowVersionColumn.Name));
							}
							if (hasAutoIncrementColumn)
							{
								item.Container.Fill(tableInfo.AutoIncrementColumn.Name, refreshResult.ReturnedResult.GetValue(tableInfo.AutoIncrementColumn.Name));
							}
						}
					}
				}
				else
				{
					insertResult = EntityCommandBuilder.CreateInsertCommand(_device, tableInfo, item, options).TryExecuteNonQuery().State;
				}
			}
			else
			{
				insertResult = EntityCommandBuilder.CreateInsertCommand(_device, tableInfo, item, options).TryExecuteNonQuery().State;
				if (insertResult.IsSucceeded)
				{
					if (tableInfo.RowVersionColumn != null || (tableInfo.AutoIncrementColumn != null && tableInfo.AutoIncrementColumn.IsPrimaryKey))
					{
						// Generated values were not read back, so the item is marked ReadOnly when
						// the table has a row version or auto-increment key column.
						item.State = EntityDataState.ReadOnly;
					}
				}
			}

			// A failure that was not an exception is checked against the database; if the row
			// already exists, the failure is reported as Concurrency instead.
			if (!insertResult.IsSucceeded && insertResult.ReasonForFailure != DataAccessReasonForFailure.Exception)
			{
				using (IGenericReader reader = EntityCommandBuilder.CreateExistsCommand(_device, tableInfo, item).ExecuteReader())
				{
					if (reader.HasRows)
					{
						insertResult.ReasonForFailure = DataAccessReasonForFailure.Concurrency;
					}
				}
			}
			return insertResult;
		}

		protected override bool SupportsMultipleSave { get { return true; } }

		/// <summary>
		/// A single save runs without an explicit transaction; two or more saves share one
		/// transaction.
		/// </summary>
		protected override void DoBeginSave(int count)
		{
			if (count > 1)
			{
				_device.GenericConnection.BeginTransaction();
			}
		}

		protected override void DoEndSave(int count, bool succeeded)
		{
			// Must receive the same count as DoBeginSave; with a count of 1 no transaction was
			// begun, so there is nothing to commit or roll back.
			if (count < 2)
			{
				return;
			}

			if (succeeded)
			{
				_device.GenericConnection.CommitTransaction();
			}
			else
			{
				_device.GenericConnection.RollbackTransaction();
			}
		}

		/// <summary>
		/// Fills the TAN column only when the table has one and its current value converts to 0,
		/// using the mandant column's value or 0; nothing is assigned if the device does not
		/// implement ITanProvider.
		/// </summary>
		private void SetTan(ITableInfo tableInfo, IEntityItem item)
		{
			if (tableInfo.TanColumn != null && Convert.ToInt32(item.Container[tableInfo.TanColumn.Name], CultureInfo.InvariantCulture) == 0)
			{
				short mandant = 0;
				if (tableInfo.MandantColumn != null)
				{
					mandant = Convert.ToInt16(item.Container[tableInfo.MandantColumn.Name], CultureInfo.InvariantCulture);
				}

				if (_device is ITanProvider)
				{
					// Requests one value for this table and mandant from the device.
					item.Container[tableInfo.TanColumn.Name] = ((ITanProvider)_device).GetTan(tableInfo.Name, mandant, 1);
				}
			}
		}

		private IGenericDevice _device;
		private IEntityTableInfoProvider _entityTableInfoProvider;
	}
}
