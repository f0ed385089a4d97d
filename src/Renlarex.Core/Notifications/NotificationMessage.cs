namespace Renlarex.Core.Notifications
{
    using System;
    using System.Runtime.Serialization;

    /// <summary>
    /// Message to provide a namespace at the notification infrastructure.
    /// </summary>
    [Serializable]
    [DataContract]
    public class NotificationMessage
    {
        #region Properties

        /// <summary>
        /// Gets or sets the namespace.
        /// </summary>
        [DataMember]
        public string Namespace { get; set; }

        /// <summary>
        /// Gets or sets the value.
        /// </summary>
        [DataMember]
        public string Value { get; set; }

        #endregion

        /// <summary>
        /// Parameterless constructor for serialization; both properties stay null.
        /// </summary>
        public NotificationMessage()
        {
        }

        public NotificationMessage(string @namespace)
            : this(@namespace, null)
        {
            // Repeats the assignment already made by the chained constructor; Value stays null.
            this.Namespace = @namespace;
        }

        public NotificationMessage(string @namespace, string value)
        {
            this.Namespace = @namespace;
            this.Value = value;
        }
    }
}
