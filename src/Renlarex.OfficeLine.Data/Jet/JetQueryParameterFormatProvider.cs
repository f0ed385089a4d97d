/*
 * Adapts the shared parameter formatting to Jet by overriding only DateTime output, which goes
 * through DateTimeHelper.DateToJet. Every other value keeps the base DataParameterFormatProvider
 * formatting.
 */
namespace Renlarex.OfficeLine.Data.Jet
{
    using System;
    using Renlarex.Core.Tools;

    public class JetQueryParameterFormatProvider : DataParameterFormatProvider
    {
        #region Ctor

        public JetQueryParameterFormatProvider()
        {
        }

        #endregion

        #region Interface IQueryParameterFormatProvider

        protected override string FormatDateTime(DateTime arg)
        {
            return DateTimeHelper.DateToJet(arg, true);
        }

        #endregion

    }

}
