namespace Renlarex.Shared.ControlCenter.Export
{
    /// <summary>
    /// Wrapper for export arguments. 
    /// </summary>
    public class DataObject
    {
        /// <summary>
        /// Gets or sets the value.
        /// </summary>
        /// <value>
        /// The value.
        /// </value>
        public object Value { get; set; }

        /// <summary>
        /// Gets or sets the color of the traffic light.
        /// </summary>
        /// <value>
        /// The traffic light.
        /// </value>
        public TrafficLightColor Color { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether this instance is a line break.
        /// </summary>
        /// <value>
        /// <c>true</c> if this instance is line break; otherwise, <c>false</c>.
        /// </value>
        public bool IsLineBreak { get; set; }
       
        /// <summary>
        /// Gets or sets a value indicating whether [keep together with next line].
        /// </summary>
        /// <value>
        ///   <c>true</c> if [keep together with next line]; otherwise, <c>false</c>.
        /// </value>
        public bool KeepTogetherWithNextLine { get; set; }
    }
}
