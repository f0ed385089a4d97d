using System.Collections.Generic;
using System.Linq;

namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
    /// <summary>
    /// List of <see cref="AdHocFilterSearchParameter"/>
    /// </summary>
    public class AdHocFilterSearchParameters : List<AdHocFilterSearchParameter>
    {
        #region Functions

        /// <summary>
        /// Returns the <see cref="AdHocFilterSearchParameter"/> of the given <see cref="AdHocFilterSearchParameters"/>.
        /// </summary>
        /// <param name="name">The name of the <see cref="AdHocFilterSearchParameter"/>.</param>
        /// <returns>Returns the <see cref="AdHocFilterSearchParameter"/> of the given <see cref="AdHocFilterSearchParameters"/>.</returns>
        public AdHocFilterSearchParameter FromName(string name)
        {
            // Exact, case-sensitive match. The first match wins when names repeat; null is
            // returned when nothing matches.
            return this.FirstOrDefault(parameter => name == parameter.Name);
        }

        #endregion
    }
}
