namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
    /// <summary>
    /// Represents an If-statement
    /// </summary>
    internal class IfData
    {
        /// <summary>
        /// Creates a new instance of the IfData class.
        /// </summary>
        public IfData(bool executeMacro, bool ifBlock, bool elseBlock, bool elseIfBlock, bool executeElse, bool previousExecuteMacro)
        {
            // The value of ExecuteMacro outside this block is kept so it can be restored when the
            // block closes.
            PreviousExecuteMacro = previousExecuteMacro;
            ExecuteMacro = executeMacro;
            IfBlock = ifBlock;
            ElseBlock = elseBlock;
            ElseIfBlock = elseIfBlock;
            ExecuteElse = executeElse;
        }

        #region Properties

        /// <summary>
        ///  The value of ExecuteMacro set on the parent if-block
        /// </summary>
        public bool PreviousExecuteMacro
        {
            get;
            set;
        }

        /// <summary>
        /// Gets or sets a value indicating whether [execute macro].
        /// </summary>
        /// <value><c>true</c> if [execute macro]; otherwise, <c>false</c>.</value>
        public bool ExecuteMacro
        {
            get;
            set;
        }

        /// <summary>
        /// Gets or sets a value indicating whether [if block].
        /// </summary>
        /// <value><c>true</c> if [if block]; otherwise, <c>false</c>.</value>
        public bool IfBlock
        {
            get;
            set;
        }

        /// <summary>
        /// Gets or sets a value indicating whether [else block].
        /// </summary>
        /// <value><c>true</c> if [else block]; otherwise, <c>false</c>.</value>
        public bool ElseBlock
        {
            get;
            set;
        }

        /// <summary>
        /// Gets or sets a value indicating whether [else if block].
        /// </summary>
        /// <value><c>true</c> if [else if block]; otherwise, <c>false</c>.</value>
        public bool ElseIfBlock
        {
            get;
            set;
        }

        /// <summary>
        /// Gets or sets a value indicating whether [execute else].
        /// </summary>
        /// <value><c>true</c> if [execute else]; otherwise, <c>false</c>.</value>
        public bool ExecuteElse
        {
            // ExecuteElse says whether an else branch may still run, that is, whether no earlier
            // branch was taken.
            get;
            set;
        }

        #endregion
    }
}
