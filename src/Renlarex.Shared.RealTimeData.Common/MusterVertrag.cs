namespace Renlarex.Shared.RealTimeData.Common
{
    using System.Runtime;

    using Renlarex.Core.ComponentModel;
    using Renlarex.Core.Data;

    /// <summary>
    /// The template object
    /// </summary>
    public class MusterVertrag : DataContainer
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="MusterVertrag" /> class.
        /// </summary>
        public MusterVertrag()
        {
        }

        /// <summary>
        /// Initialize a new instance of the <see cref="T:MusterVertrag" /> class.
        /// </summary>
        /// <param name="container">
        /// The container.
        /// </param>
        public MusterVertrag(IDataContainerElement container)
            : base(container)
        {
        }
    }
}
