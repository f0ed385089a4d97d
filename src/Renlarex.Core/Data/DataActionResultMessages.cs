namespace Renlarex.Core.Data
{
    using System;
    using System.Collections.Generic;
    using System.Text;

    /// <summary>
    /// Additional messages that were generated as a result of the an action being performed.
    /// </summary>
    [Serializable]
    public class DataActionResultMessages : List<DataActionResultMessage>
    {
        /// <summary>
        /// Returns a <see cref="T:System.String" /> that represents the current <see cref="T:System.Object" />.
        /// </summary>
        /// <returns>
        /// A <see cref="T:System.String" /> that represents the current <see cref="T:System.Object" />.
        /// </returns>
        public override string ToString()
        {
            // Each message produces one line, "Severity: Message"; Detail, MessageCode, Context
            // and StackTrace are left out. An empty list gives an empty string.
            var sb = new StringBuilder();
            foreach (var message in this)
            {
                sb.AppendFormat("{0}: {1}", message.Severity, message.Message)
                  .AppendLine();
            }
            return sb.ToString();
        }
    }
}
