#region ***   RealTimeData - Source Code Header   ***
//
// $Id$
//
// $Revision$
//            
#endregion ***   RealTimeData - Source Code Header   ***

using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    #region Container Set

    /// <summary>
    /// Parts.
    /// </summary>
    [Serializable]
    public class Parts : DataContainerSet<Part>
    {
        #region Constructors

        /// <summary>
        /// Constructor.
        /// </summary>
        public Parts()
        {
            // nothing to do here.
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="element"></param>
        public Parts(IDataContainerElement element) : base(element)
        {
            // nothing to do here.
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// To string.
        /// </summary>
        /// <returns></returns>
        public override string ToString()
        {
            // Count is the number of elements in the set.
            return String.Format("Parts: Count={0}", Count);
        }

        #endregion
    }

    #endregion
}
