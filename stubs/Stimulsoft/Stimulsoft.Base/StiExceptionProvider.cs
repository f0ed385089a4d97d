// Stand-in for Stimulsoft.Base (Stimulsoft Reports): the custom exception provider hook.
using System;

namespace Stimulsoft.Base
{
    public interface IStiCustomExceptionProvider
    {
        void Show(Exception exception);
    }

    public static class StiExceptionProvider
    {
        /// <summary>The provider the viewers show their errors with.</summary>
        public static IStiCustomExceptionProvider CustomExceptionProvider { get; set; }
    }
}
