/*
 * Runs SQL text or stored procedures through an ADODB COM command bound to the connection's
 * underlying ADO connection, behind the generic command abstraction. Before each run,
 * InitializeCommand lets a lazily chosen parameter mapping strategy rewrite the filtered command
 * text and create the ADO parameters once. ConfigureParameter then pushes each call's values into
 * those parameters. For SQL text, named @parameters become positional "?" markers, and every
 * occurrence gets its own ADO parameter; stored procedures map parameters by position. Output
 * values are copied back after a non-query run, and prepared executions are counted so that
 * parameter sizes stop growing once a prepared command has run.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;
using ADODB;
using DataType = ADODB.DataTypeEnum;
using Direction = ADODB.ParameterDirectionEnum;

namespace Renlarex.OfficeLine.Data
{
	public sealed class AdoComCommand : GenericCommand
	{

		#region private variables

		/// <summary>
		/// Created and bound to the connection in the constructor; its text, timeout and parameters
		/// are filled in later by the mapping strategy on first initialization.
		/// </summary>
		private readonly _Command _realCommand;
		private readonly AdoComConnection _adoComConnection;
		/// <summary>
		/// Created on first access of ParameterMappingStrategy, so its kind depends on the command
		/// type and parameter count at that moment.
		/// </summary>
		private IParameterMappingStrategy _parameterMappingStrategy;

		/// <summary>
		/// Set whenever an output parameter is appended and reset by ClearParameters;
		/// ExecuteNonQuery copies output values back only when it is set.
		/// </summary>
		private bool _hasOutParameters;
		/// <summary>
		/// Incremented after each execution of a prepared command; once above zero,
		/// ConfigureParameter throws instead of enlarging a parameter.
		/// </summary>
		private int _preparedExcecutionCounter;

		#endregion

		#region constructor
		internal AdoComCommand(AdoComConnection connection, GenericCommandType commandType, string commandText,
		                       bool useEnhancedTimeout)
			: base(commandType, commandText, useEnhancedTimeout)
		{
			_adoComConnection = connection;
			_realCommand = new CommandClass();
			_realCommand.ActiveConnection = _adoComConnection.RealConnection;
			// Only SqlString maps to adCmdText; every other generic command type is sent as a
			// stored procedure.
			if (commandType == GenericCommandType.SqlString)
			{
			    _realCommand.CommandType = CommandTypeEnum.adCmdText;
			}
			else
			{
				_realCommand.CommandType = CommandTypeEnum.adCmdStoredProc;
			}
		}
        #endregion

        #region Implementation of IGenericCommand
        /// <summary>
        /// Clone command.
        /// </summary>
		public override IGenericCommand Clone()
		{
			// The clone shares the connection but starts unprepared and without a mapping
			// strategy, so its text is filtered and rewritten again on first execution; input
			// values are copied, output parameters get none.
			var iCommand = new AdoComCommand(_adoComConnection, CommandType, CommandText, UseEnhancedTimeout);
            foreach (var param in GenericParameters)
			{
				if (param.ParameterType == GenericCommandParameterType.Input)
				{
					iCommand.AppendInParameter(param.Name, param.DataType, param.Size, param.Value);
				}
				else
				{
					iCommand.AppendOutParameter(param.Name, param.DataType, param.Size);
				}
			}
			return iCommand;
		}


		/// <summary>
		/// Builds a readable statement by substituting parameter values into the raw CommandText,
		/// one parameter at a time in collection order; the result is for display and is never
		/// executed.
		/// </summary>
		public override string DynamicSql
		{
			get
			{
				var result = CommandText;

				// Replace parameter
				if (GenericParameters.Count > 0)
				{
					foreach (var param in GenericParameters)
					{
						result = ReplaceParameterForDebug(result, param);
					}
				}

				return result;
			}
		}

		private string ReplaceParameterForDebug(string commandText, GenericCommandParameter parameter)
		{
			// Matches @Name case-insensitively when it is not preceded by another @ and is
			// followed by whitespace, a line end, a comma, a semicolon or ")". For name "Id",
			// "@Id," and "@ID)" are replaced, while "@IdX" and "@@Id" are not.
			var regex = new Regex("(?<![@])@" +
			                      parameter.Name +
			                      @"(?=\s|$|[,]|[;]|[)])", RegexOptions.IgnoreCase | RegexOptions.Multiline);
			// The value goes through the device's QueryParameterFormatter as format provider, so
			// its textual form depends on that formatter.
			var value = string.Format(_adoComConnection.Device.QueryParameterFormatter, "{0}", parameter.Value);
			commandText = regex.Replace(commandText, value);

			return commandText;
		}

		public override int ExecuteNonQuery(params object[] parameterValues)
		{
		    object rowCount;
			object oMissing = Missing.Value;

			try
			{
				// Failures already raised as DataAccessException inside InitializeCommand pass
				// through unchanged; any other exception is wrapped with the command text.
				InitializeCommand(parameterValues);
                // Values are already in the ADO parameters, so Missing is passed for the parameter
                // array; adExecuteNoRecords suppresses a recordset, and rowCount receives the
                // affected row count.
                _realCommand.Execute(out rowCount, ref oMissing, (int)(ExecuteOptionEnum.adExecuteNoRecords));
			}
			catch (DataAccessException)
			{
				throw;
			}
			catch (Exception e)
            { 
                throw DataExceptionManager.CommandAdodbException(CommandText, _adoComConnection.Device.TraceInfo, e);
			}

			// Set out parameters.
			if (_hasOutParameters)
			{
				ParameterMappingStrategy.SetOutParameterResults();
			}

			// The counter rises only after a successful run, so the first execution of a prepared
			// command may still enlarge parameter sizes.
			if (_realCommand.Prepared)
			{
				_preparedExcecutionCounter++;
			}

			return Convert.ToInt32(rowCount, NumberFormatInfo.CurrentInfo);
		}

		public override IGenericReader ExecuteReader(GenericReaderBehaviour behaviour, params object[] parameterValues)
		{
			var recordset = ExecuteRecordSet(behaviour, parameterValues);

			// Check if all result expected ?
			IGenericReader result;
			// ReadAllExpected selects the chunk reader; otherwise the plain reader gets the same
			// recordset, which may be null when no statement returned rows.
			if ((behaviour & GenericReaderBehaviour.ReadAllExpected) == GenericReaderBehaviour.ReadAllExpected)
			{
				var chunkReader = new AdoComChunkReader();
				chunkReader.Open(recordset);
				result = chunkReader;
			}
			else
			{
				var reader = new AdoComReader();
				reader.Open(recordset);
				result = reader;
			}

			if (_realCommand.Prepared)
			{
				_preparedExcecutionCounter++;
			}

			return result;
		}

        [CLSCompliant(false)]
        public Recordset ExecuteRecordSet(GenericReaderBehaviour behaviour, params object[] parameterValues)
		{
			// Check if schema requested ? (cannot use cursor with schema lock).
			var lockmode = LockTypeEnum.adLockReadOnly;
			// Only SchemaInfo switches to optimistic locking; every other behaviour opens
			// read-only.
			if ((behaviour & GenericReaderBehaviour.SchemaInfo) == GenericReaderBehaviour.SchemaInfo)
			{
				lockmode = LockTypeEnum.adLockOptimistic;
			}


			// For stored proc with multiple results use NextResult instead.
            Recordset recordset = new RecordsetClass();
			try
			{
				InitializeCommand(parameterValues);
			
                // The cursor location must be set before Open; a client-side cursor is used for
                // every execution.
                recordset.CursorLocation = CursorLocationEnum.adUseClient;
				recordset.Open(_realCommand, Missing.Value, CursorTypeEnum.adOpenForwardOnly, lockmode, Convert.ToInt32(CommandTypeEnum.adCmdText, NumberFormatInfo.CurrentInfo));
			}
			catch (DataAccessException)
			{
				throw;
			}
			catch (Exception e)
			{
				// The recordset is closed and released before the wrapped exception leaves, so no
				// COM recordset remains open.
				AdoComHelper.CloseAndReleaseRecordset(recordset);
                throw DataExceptionManager.CommandAdodbException(CommandText, _adoComConnection.Device.TraceInfo, e);
			}

			// Need first non empty resultset ?
			if ((behaviour & GenericReaderBehaviour.SingleResult) != GenericReaderBehaviour.SingleResult)
			{
				// Statements that produce no rows (for example row counts from preceding
				// statements) give closed record sets; skip them until one with rows is open. A
				// batch with no row-returning statement at all ends with a null record set, which
				// is returned.
				while (recordset != null && recordset.State == (int)ObjectStateEnum.adStateClosed)
				{
					object recordsAffected;
					// NextRecordset yields the next result or null, which ends the loop.
					recordset = recordset.NextRecordset(out recordsAffected);
				}
			}

			// With SingleResult set, the first recordset is returned as opened, even if it is
			// closed.
			return recordset;
		}
        /// <summary>
        /// Execute command using raw ado recordset.
        /// </summary>
        [CLSCompliant(false)]
        public Recordset ExecuteRecordSet(params object[] parameterValues)
        {
            // None means read-only locking, the plain reader path is not involved, and closed
            // leading results are skipped.
            return ExecuteRecordSet(GenericReaderBehaviour.None, parameterValues);
        }
        #endregion	

        #region Class specific functionality.

        /// <summary>
        /// Prepare command for semantic verification.
        /// </summary>
        public override void Prepare()
		{
			// Performs the same one-time initialization as InitializeCommand and then marks the
			// command prepared. Later executions find the strategy initialized and keep the
			// rewritten text and parameters.
			if (!_realCommand.Prepared)
			{
				ParameterMappingStrategy.Initialize(GetFilteredCommandText());

				_realCommand.CommandText = ParameterMappingStrategy.CommandText;
				_realCommand.CommandTimeout = _adoComConnection.ConnectionSettings.GetTimeout(UseEnhancedTimeout);
				_realCommand.Prepared = true;
			}
		}

		public void ClearParameters()
		{
			if (_realCommand != null)
			{
				// n is captured before the loop because Count shrinks on each Delete; removing
				// index 0 n times empties the collection.
				for (int i = 0, n = _realCommand.Parameters.Count; i < n; i++)
				{
					_realCommand.Parameters.Delete(0);
				}
			}
			// The strategy object is kept but returned to its uninitialized state, so the next
			// execution or Prepare rewrites the text and recreates ADO parameters.
			ParameterMappingStrategy.Clear();
			_hasOutParameters = false;

			base.ClearParameters();
		}

		#endregion

		#region Private functionality

		private string GetFilteredCommandText()
		{
			// NoQueryFilterRequired bypasses the connection's QueryFilter; otherwise the filtered
			// text is what the strategy rewrites.
			if ((Behaviour & GenericCommandBehaviour.NoQueryFilterRequired) == GenericCommandBehaviour.NoQueryFilterRequired)
			{
				return CommandText;
			}

			return _adoComConnection.QueryFilter.ApplyFilter(CommandText);
		}

		private void InitializeCommand(params object[] parameterValues)
		{
			// A null or empty text is rejected before the transaction scope or any parameter is
			// touched.
			if (string.IsNullOrEmpty(CommandText))
			{
				throw DataExceptionManager.CommandInvalidCommandText(_adoComConnection.Device.TraceInfo);
			}

			_adoComConnection.EnsureTransactionScope();

			// Prepare command for binding.
			if (!ParameterMappingStrategy.IsInitialized)
			{
				ParameterMappingStrategy.Initialize(GetFilteredCommandText());

				_realCommand.CommandText = ParameterMappingStrategy.CommandText;
				// Timeout is set on first initialization together with the rewritten text, here or
				// in Prepare.
				_realCommand.CommandTimeout = _adoComConnection.ConnectionSettings.GetTimeout(UseEnhancedTimeout);
			}

			// Assign parameter values
			AssignParameterValues(parameterValues);
		}

		/// <summary>
		/// The ADO parameter is named by its position, for example "0" or "1"; any parameter type
		/// other than Input is created as output.
		/// </summary>
		private void CreateParameter(int index, GenericCommandParameter externalParameter)
		{
			if (externalParameter.ParameterType == GenericCommandParameterType.Input)
			{
				DoAppendInParameter(index.ToString(NumberFormatInfo.CurrentInfo), externalParameter.DataType,
				                    externalParameter.Size, externalParameter.Value);
			}
			else
			{
				DoAppendOutParameter(index.ToString(NumberFormatInfo.CurrentInfo), externalParameter.DataType,
				                     externalParameter.Size);
			}
		}

		private void AssignParameterValues(object[] parameterValues)
		{
			// Assign parameter values if necessary.
			if (parameterValues == null || _realCommand.Parameters == null)
			{
				return;
			}
			ParameterMappingStrategy.AssignParameterValues(parameterValues);
		}

		private void DoAppendInParameter(string name, Type dataType, int size, object value)
		{
			// The ADO type comes from the device's query provider; size and value are then
			// adjusted by ConfigureParameter.
			var realParameter = _realCommand.CreateParameter(name, (DataType)_adoComConnection.Device.QueryProvider.GetAdoDbDataType(dataType),
			                                                 Direction.adParamInput, size, null);

			ConfigureParameter(realParameter, value);

			_realCommand.Parameters.Append(realParameter);
		}

		private void DoAppendOutParameter(string name, Type dataType, int size)
		{
			// Assign effective size.
			if (size == 0)
			{
				if (dataType == typeof(string))
				{
					size = 255;
				}
				else
				{
					size = Marshal.SizeOf(dataType);
				}
			}

            object value = null;
			var realParameter = _realCommand.CreateParameter(
                name,
                (DataType)_adoComConnection.Device.QueryProvider.GetAdoDbDataType(dataType),
			    Direction.adParamOutput,
                size,
                value
			    );

			_realCommand.Parameters.Append(realParameter);
			_hasOutParameters = true;
		}

		private void ConfigureParameter(Parameter parameter, object value)
		{
			// Types other than binary and strings keep a required size of 1, which never enlarges
			// the parameter.
			var size = 1;

			if (parameter.Type == DataType.adBinary || parameter.Type == DataType.adVarBinary)
			{
				var bytes = value as byte[];
				if (bytes != null)
				{
					size = bytes.Length;
				}
			}
			else if (parameter.Type == DataType.adVarChar || parameter.Type == DataType.adLongVarChar ||
			         parameter.Type == DataType.adVarWChar || parameter.Type == DataType.adLongVarWChar)
			{
				var stringParameter = value as string;
				if (stringParameter != null)
				{
					// Empty strings become DBNull unless EmptyStringsAllowed is set, and they
					// leave the size at 1.
					if (stringParameter.Length == 0)
					{
						if ((Behaviour & GenericCommandBehaviour.EmptyStringsAllowed) == 0)
						{
							value = null;
						}
					}
					else
					{
						size = stringParameter.Length;
					}
				}
			}
			else if ((parameter.Type == DataType.adSmallInt) && ((value != null) && (value is bool)) && (((bool)value)))
			{
				value = -1;
			}

			// Check parameter for specified size.
			if (size > parameter.Size)
			{
				if ((_preparedExcecutionCounter > 0) && (_realCommand.Prepared))
				{
					throw DataExceptionManager.CommandParameterSizeInvalid(_realCommand.CommandText,
						_adoComConnection.Device.TraceInfo);
				}
				else
				{
					parameter.Size = size;
				}
			}

			parameter.Value = value ?? DBNull.Value;
		}

		/// <summary>
		/// SqlString without generic parameters gets the no-op strategy, SqlString with parameters
		/// gets name mapping, and every other type gets positional stored procedure mapping.
		/// </summary>
		private IParameterMappingStrategy ParameterMappingStrategy
		{
			get
			{
				if (_parameterMappingStrategy == null)
				{
					if (CommandType == GenericCommandType.SqlString)
					{
						if (GenericParameters.Count == 0)
						{
							_parameterMappingStrategy = new NoParametersMappingStrategy();
						}
						else
						{
							_parameterMappingStrategy = new SqlStringParameterMappingStrategy(this);
						}
					}
					else
					{
						_parameterMappingStrategy = new StoredProcParameterMappingStrategy(this);
					}
				}

				return _parameterMappingStrategy;
			}
		}


		/// <summary>
		/// Initialize runs once to set CommandText and create ADO parameters, and Clear returns the
		/// strategy to the uninitialized state.
		/// </summary>
		private interface IParameterMappingStrategy
		{
			void Initialize(string commandText);

			bool IsInitialized { get; }

			void Clear();

			void AssignParameterValues(object[] parameterValues);

			void SetOutParameterResults();

			string CommandText { get; }
		}

		/// <summary>
		/// Passes the text through untouched; value assignment and output copying do nothing.
		/// </summary>
		private class NoParametersMappingStrategy : IParameterMappingStrategy
		{
			private bool _isInitialzed;

			private string _commandText;

			public void Initialize(string commandText)
			{
				if (_isInitialzed)
				{
					return;
				}

				_commandText = commandText;

				_isInitialzed = true;
			}

			public bool IsInitialized
			{
				get { return _isInitialzed; }
			}

			public void Clear()
			{
				_isInitialzed = false;
			}

			public string CommandText
			{
				get { return _commandText; }
			}

			public void AssignParameterValues(object[] parameterValues)
			{
			}

			public void SetOutParameterResults()
			{
			}
		}

		private class SqlStringParameterMappingStrategy : IParameterMappingStrategy
		{
            #region class item
            /// <summary>
            /// One item per generic parameter; InternalIndexList holds the position of each
            /// occurrence of that name among the "?" markers.
            /// </summary>
            private class MappingItem
            {
				internal readonly string Name;
                internal readonly List<int> InternalIndexList = new List<int>();					

				internal MappingItem(string name)
                {
                    Name = name;
            	}
            }
            #endregion

			#region private variables

			private readonly AdoComCommand _command;

			private bool _isInitialzed;

			private string _commandText;

			/// <summary>
			/// Parameter names in order of appearance in the text; index i is the position of ADO
			/// parameter i.
			/// </summary>
			private readonly List<string> _internalParameters;
			private readonly MappingItemCollection _mappingItems;

			private static readonly Regex parameterRegEx = new Regex(@"(?<![@])[@]\w+(?=\s|$|[,]|[;]|[)])");
			#endregion

			public SqlStringParameterMappingStrategy(AdoComCommand command)
			{
				_command = command;

				_internalParameters = new List<string>();
				_mappingItems = new MappingItemCollection();
			}

			public void Initialize(string commandText)
			{
				if (_isInitialzed)
				{
					return;
				}

				// Prepare mapping items
				var count = _command.GenericParameters.Count;
				for (var i = 0; i < count; i++)
				{
					_mappingItems.Add(new MappingItem(_command.GenericParameters[i].Name));
				}

				// Computer indices.
				if (count > 0)
				{
					// Find all Regex occurances
					foreach (Match match in parameterRegEx.Matches(commandText))
					{
						// Extract parameter name.
						var parameterName = match.Value.Substring(1);
						// For "A=@a OR B=@a AND C=@b" with parameters a and b, the list becomes
						// [a, a, b], a maps to [0, 1] and b to [2]. A name without a matching
						// generic parameter makes the keyed lookup throw KeyNotFoundException.
						_mappingItems[parameterName].InternalIndexList.Add(_internalParameters.Count);
						_internalParameters.Add(parameterName);
					}

					// Parameter are named internally by number.
					_commandText = parameterRegEx.Replace(commandText, "?");
				}
				else
				{
					_commandText = commandText;
				}

				// Create internal command parameters.
				var internalCount = _internalParameters.Count;
				for (var i = 0; i < internalCount; i++)
				{
					// Each occurrence gets its own ADO parameter built from the generic parameter
					// of that name, so a name used twice yields two parameters.
					_command.CreateParameter(i, _command.GenericParameters[_internalParameters[i]]);
				}


				_isInitialzed = true;
			}

			public bool IsInitialized
			{
				get { return _isInitialzed; }
			}

			public void Clear()
			{
				_internalParameters.Clear();
				_mappingItems.Clear();
				_commandText = string.Empty;

				_isInitialzed = false;
			}

			public string CommandText
			{
				get { return _commandText; }
			}

			public void AssignParameterValues(object[] parameterValues)
			{
				// A mismatch between the ADO parameters and the rewritten occurrences is reported
				// as an invalid parameter count.
				if (_command._realCommand.Parameters.Count != _internalParameters.Count)
				{
					throw DataExceptionManager.CommandInvalidParameterCount(CommandText, _command._adoComConnection.Device.TraceInfo);
				}

				var size = _mappingItems.Count;
				for (var i = 0; i < size; i++)
				{
					var infos = _mappingItems[i].InternalIndexList;
					foreach(int j in infos)
					{
						// One value fans out to every occurrence of its name.
						_command.ConfigureParameter(_command._realCommand.Parameters[j], parameterValues[i]);
					}
				}
			}

			public void SetOutParameterResults()
			{
				for (var i = 0; i < _command.GenericParameters.Count; i++)
				{
					if (_command.GenericParameters[i].ParameterType == GenericCommandParameterType.Output)
					{
						// The output value is read from the first occurrence of the parameter's
						// name.
						_command.GenericParameters[i].Value = _command._realCommand.Parameters[_mappingItems[_command.GenericParameters[i].Name].InternalIndexList[0]].Value;
					}
				}
			}

			private sealed class MappingItemCollection : System.Collections.ObjectModel.KeyedCollection<string, MappingItem>
			{
				public MappingItemCollection()
					: base(StringComparer.OrdinalIgnoreCase)
				{
				}

				protected override string GetKeyForItem(MappingItem item)
				{
					return item.Name;
				}
			}
		}

		/// <summary>
		/// Generic parameter i corresponds to ADO parameter i, and the text is passed through
		/// unchanged.
		/// </summary>
		private class StoredProcParameterMappingStrategy : IParameterMappingStrategy
		{
			#region private variables

			private readonly AdoComCommand _command;

			private bool _isInitialzed;

			private string _commandText;

			#endregion

			public StoredProcParameterMappingStrategy(AdoComCommand command)
			{
				_command = command;
			}

			public void Initialize(string commandText)
			{
				if (_isInitialzed)
				{
					return;
				}

				_commandText = commandText;

				// Create internal command parameters.
				if (_command.GenericParameters.Count > 0)
				{
					var size = _command.GenericParameters.Count;
					for (var i = 0; i < size; i++)
					{
						_command.CreateParameter(i, _command.GenericParameters[i]);
					}
				}

				_isInitialzed = true;
			}

			public bool IsInitialized
			{
				get { return _isInitialzed; }
			}

			public void Clear()
			{
				_commandText = string.Empty;

				_isInitialzed = false;
			}

			public string CommandText
			{
				get { return _commandText; }
			}

			public void AssignParameterValues(object[] parameterValues)
			{
				// Iterates the supplied values, so a shorter array leaves the remaining ADO
				// parameters with their earlier values.
				for (var i = 0; i < parameterValues.Length; i++)
				{
					_command.ConfigureParameter(_command._realCommand.Parameters[i], parameterValues[i]);
				}
			}

			public void SetOutParameterResults()
			{
				for (var i = 0; i < _command.GenericParameters.Count; i++)
				{
					if (_command.GenericParameters[i].ParameterType == GenericCommandParameterType.Output)
					{
						_command.GenericParameters[i].Value = _command._realCommand.Parameters[i].Value;
					}
				}
			}
		}

		#endregion
	}
}
