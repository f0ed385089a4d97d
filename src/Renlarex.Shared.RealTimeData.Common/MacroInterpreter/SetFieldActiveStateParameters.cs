namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
    /// <summary>
    /// Parameters for SetFieldActiveState
    /// </summary>
    public class SetFieldActiveStateParameters : MacroParametersBase
    {
        #region Variables
        /// <summary>
        /// Target state for the field. True or false is applied to FieldName within SubForm.
        /// </summary>
        private bool _state;
        private string _subForm;
        private string _fieldName;
        #endregion
        #region Properties
        
        /// <summary>
        /// Gets Or Sets The State Key.
        /// </summary>
        public bool State 
        {
            get => _state;
            set => _state = value;
        }

        /// <summary>
        /// Gets or sets the subForm.
        /// </summary>
        /// <value>The subForm.</value>
        public string SubForm
        {
            // Sub-form containing the field; SubForm and FieldName together locate the target.
            get => _subForm;
            set => _subForm = value;
        }

        /// <summary>
        /// Gets or sets the name of the field.
        /// </summary>
        /// <value>The name of the field.</value>
        public string FieldName
        {
            get => _fieldName;
            set => _fieldName = value;
        }
        #endregion
    }
}
