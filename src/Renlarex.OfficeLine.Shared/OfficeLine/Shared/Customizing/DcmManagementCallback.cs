/*
 * Carries an optional hook that receives a DcmContainerMapper and returns a bool.
 */
using System;

namespace Renlarex.OfficeLine.Shared.Customizing
{
    public class DcmManagementCallback
    {
        public Func<DcmContainerMapper,bool> OnLoading { get; set; }    
    }
}
