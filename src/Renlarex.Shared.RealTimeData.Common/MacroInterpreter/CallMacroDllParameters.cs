namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
    /// <summary>
    /// Parameters for calling external macro dll
    /// </summary>
    public class CallMacroDllParameters : MacroParametersBase
    {
        #region Properties

        /// <summary>
        /// Gets or sets the name of the dll.
        /// </summary>
        /// <value>The name of the dll.</value>
        public string DllName
        {
            // Name of the external DLL to call. Together with ClassName, it identifies the macro
            // code the interpreter runs.
            get => this._dllName;
            set => this._dllName = value;
        }

        /// <summary>
        /// Gets or sets the name of the class.
        /// </summary>
        /// <value>The name of the class.</value>
        public string ClassName
        {
            get => this._className;
            set => this._className = value;
        }

        /// <summary>
        /// App. Context
        /// </summary>
        public ApplicationContext Context
        {
            // The application context passed to the external macro.
            get => this._context;
            set => this._context = value;
        }
        /// <summary>
        /// Gets or Sets De/Serialized Parameters
        /// </summary>
        public NamedParameters InParameters
        {
            // Serialized input parameters passed to the external macro.
            get => this._parameters;
            set => this._parameters = value;
        }

        /// <summary>
        /// Get or Sets De/Serialized returned results values
        /// </summary>
        public NamedParameters OutParameters
        {
            // Values the external macro returns, kept apart from the input parameters.
            get => this._result;
            set => this._result = value;
        }

        /// <summary>
        /// Gets or sets the cancel.
        /// </summary>
        /// <value>The cancel.</value>
        public bool Cancel
        {
            // Set to true by the called macro to stop further processing; CancelMessage holds the
            // text to show.
            get => this._cancel;
            set => this._cancel = value;
        }
        /// <summary>
        /// Gets or sets the cancel message.
        /// </summary>
        /// <value>The cancel message.</value>
        public string CancelMessage
        {
            get => this._cancelMessage;
            set => this._cancelMessage = value;
        }
        #endregion

        #region Data

        /// <summary>
        /// Plain backing fields. They hold no defaults, so the references stay null and Cancel
        /// stays false until set.
        /// </summary>
        private bool _cancel;
        private string _cancelMessage;
        private string _dllName;
        private string _className;
        private NamedParameters _parameters;
        private NamedParameters _result;
        private ApplicationContext _context;
        #endregion
    }
}
