using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Represents a batch instance of TableActionCommands.
    /// </summary>
    public class TableActionCommandBatch
    {
        private IGenericDevice _device;
        private ITableInfo _tableInfo;
        private IGenericCommand _command;
        private bool _allowEmptyStrings;

        private List<TableActionCommand> _commands;

        /// <summary>
        /// Provides initial construction of a batch of commands..
        /// </summary>
        /// <param name="device">The command device.</param>
        /// <param name="tableInfo">The table schema.</param>
        /// <param name="allowEmptyStrings">If true, allow zero length strings in place of nulls.</param>
        public TableActionCommandBatch(IGenericDevice device, ITableInfo tableInfo, bool allowEmptyStrings)
        {
            if (device == null)
            {
                throw DataExceptionManager.ArgumentNull("device");
            }

            if (tableInfo == null)
            {
                throw DataExceptionManager.ArgumentNull("tableInfo");
            }

            _device = device;
            _tableInfo = tableInfo;
            _allowEmptyStrings = allowEmptyStrings;
            _commands = new List<TableActionCommand>();

            // This one command object is shared by every command created from this batch, and all
            // of their parameters are added to it.
            _command = device.GenericConnection.CreateSqlStringCommand();
        }

        /// <summary>
        /// Gets a TableUpdateCommand instance.
        /// </summary>
        /// <returns>A TableUpdateCommand specific to the commands device and schema objects.</returns>
        public TableUpdateCommand CreateUpdateCommand()
        {
            // The current count becomes the batch index, so members get 0, 1, 2 and so on in
            // creation order. Adding the command right away gives the next one a new index.
            TableUpdateCommand command = new TableUpdateCommand(_device, _tableInfo, _command, _commands.Count, _allowEmptyStrings);
            _commands.Add(command);

            return command;
        }

        /// <summary>
        /// Gets a TableFetchCommand instance.
        /// </summary>
        /// <returns>A TableFetchCommand specific to the commands device and schema objects.</returns>
        public TableFetchCommand CreateFetchCommand()
        {
            // Fetch and delete commands take no empty-string setting.
            TableFetchCommand command = new TableFetchCommand(_device, _tableInfo, _command, _commands.Count);
            _commands.Add(command);

            return command;
        }

        /// <summary>
        /// Gets a TableInsertCommand instance.
        /// </summary>
        /// <returns>A TableInsertCommand specific to the commands device and schema objects.</returns>
        public TableInsertCommand CreateInsertCommand()
        {
            TableInsertCommand command = new TableInsertCommand(_device, _tableInfo, _command, _commands.Count, _allowEmptyStrings);
            _commands.Add(command);

            return command;
        }

        /// <summary>
        /// Gets a TableDeleteCommand instance.
        /// </summary>
        /// <returns>A TableDeleteCommand specific to the commands device and schema objects.</returns>
        public TableDeleteCommand CreateDeleteCommand()
        {
            TableDeleteCommand command = new TableDeleteCommand(_device, _tableInfo, _command, _commands.Count);
            _commands.Add(command);

            return command;
        }

        /// <summary>
        /// Gets and configure a batch command.
        /// </summary>
        /// <returns>A configured command object.</returns>
        public IGenericCommand GetBatchCommand()
        {
            bool semiColonFlag = false;

            StringBuilder sqlBuilder = new StringBuilder();

            // Statements are joined in creation order, with ";" only between them. For example,
            // three members give "A;B;C". An empty batch gives an empty command text.
            foreach (TableActionCommand item in _commands)
            {
                if (semiColonFlag)
                {
                    sqlBuilder.Append(";");
                }
                else
                {
                    semiColonFlag = true;
                }

                // Each member's text is built at this point, so clauses added after the member was
                // created are included.
                sqlBuilder.Append(item.GetCommandText());
            }

            // The same shared object is returned on every call, with its text rebuilt each time.
            _command.CommandText = sqlBuilder.ToString();

            return _command;
        }
    }
}
