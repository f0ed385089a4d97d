namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
    /// <summary>
    /// Parameters for calling vba macro
    /// </summary>
    public class VbaCallParameters : MacroParametersBase
    {
        #region Properties

        /// <summary>
        /// Gets or sets the vba call.
        /// </summary>
        /// <value>The vba call.</value>
        public string VbaCall
        {
            // The VBA call text that the interpreter runs.
            get => this._vbaCall;
            set => this._vbaCall = value;
        }

        /// <summary>
        /// Gets or sets the parameters.
        /// </summary>
        /// <value>The parameters.</value>
        public NamedParameters Parameters
        {
            // Named parameters passed into the VBA call. Result receives the named values that
            // come back.
            get => this._parameters;
            set => this._parameters = value;
        }

        /// <summary>
        /// Gets or sets the result.
        /// </summary>
        /// <value>The result.</value>
        public NamedParameters Result
        {
            get => this._result;
            set => this._result = value;
        }
        #endregion

        #region Data

        private string _vbaCall;
        private NamedParameters _parameters;
        private NamedParameters _result;

        #endregion
    }
}
