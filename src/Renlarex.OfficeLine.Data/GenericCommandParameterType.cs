namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Input is 0, so an unset value means an input parameter.
    /// </summary>
    public enum GenericCommandParameterType
    {
        Input = 0,
        Output,

        /// <summary>
        /// Name of another version for <see cref="Input"/>.
        /// </summary>
        In = Input,
    }
}
