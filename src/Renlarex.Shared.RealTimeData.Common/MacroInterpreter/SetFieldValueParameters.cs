namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
    /// <summary>
    /// Parameters for SetFieldValue
    /// </summary>
    public class SetFieldValueParameters : MacroParametersBase
    {
        public SetFieldValueParameters ()
        {
            // Defaults to true, so setting a value respects the field's dirty state unless the
            // caller turns this off.
            RespectIsDirty = true;
        }
        /// <summary>
        /// Gets or sets the type of the data.
        /// </summary>
        /// <value>The type of the data.</value>
        public Enumerations.DataTypeSimple DataType { get; set; }

        /// <summary>
        /// Gets or sets the value.
        /// </summary>
        /// <value>The value.</value>
        public string Value { get; set; }

        /// <summary>
        /// Gets or sets the name of the field.
        /// </summary>
        /// <value>The name of the field.</value>
        /// <remarks>Per definition also PropertyName!</remarks>
        public string FieldName { get; set; }

        /// <summary>
        /// Gets or sets the respect is dirty.
        /// </summary>
        /// <value>The respect is dirty.</value>
        public bool RespectIsDirty { get; set; }
    }
}
