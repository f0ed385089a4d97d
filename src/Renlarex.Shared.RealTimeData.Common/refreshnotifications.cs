using System;
using System.Collections.Generic;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// A notification entry is keyed by its Notification text, so two entries with the same text
    /// share one key within a RefreshNotifications set.
    /// </summary>
    [Serializable]
    [MetadataType]
    public class RefreshNotification : MetadataElement
    {
        private static readonly string[] _keyElements = new[] { "Notification" };

        #region Konstruktoren

        /// <summary>
        /// Initialisiert die <see cref="RefreshNotification"/> Klasse.
        /// </summary>
        public RefreshNotification() : this(0, 0)
        {
        }

        /// <summary>
        /// Initialisiert die <see cref="RefreshNotification"/> Klasse mit den übergebenen Daten. 
        /// </summary>
        /// <param name="capacity">Legt die Kapazität fest</param>
        /// <param name="childrenCapacity">Legt die Kapazität der Kindelemente fest</param>
        public RefreshNotification(int capacity, int childrenCapacity): base(capacity, childrenCapacity)
        {
            // Key elements must be registered in every constructor, because the parameterless one
            // routes here and the container constructor bypasses it.
            SetKeyElements(_keyElements);
        }

        /// <summary>
        /// Initialisiert die <see cref="RefreshNotification"/> Klasse mit den übergebenen Daten. 
        /// </summary>
        /// <param name="container">IDataContainerElement Instanz</param>
        public RefreshNotification(IDataContainerElement container) : base(container)
        {
            // Wrapping an existing container does not pass through the capacity constructor, so
            // the key has to be registered here again.
            SetKeyElements(_keyElements);
        }

        #endregion

        #region Eigenschaften

        /// <summary>
        /// Gibt das RefreshNotification Attribut wieder.
        /// </summary>
        [MetadataProperty]
        public string Notification
        {
            get { return GetValue<string>("Notification"); } 
            set
            {
                this["Notification"] = value;
                // The value is written before OnKeyChanged is raised, so listeners read the new
                // key rather than the old one.
                OnKeyChanged();
            }
        }

        #endregion

        public override void Validate()
        {
            Validate("Notification");
        }

        public override SortedList<string, ValidationException> EvalValidate()
        {
            SortedList<string, ValidationException> result = base.EvalValidate();
            EvalValidate(result, "Notification");
            return result;
        }

        /// <summary>
        /// Base rules run first; this switch only adds the Notification checks, which reject null
        /// and anything longer than 20 characters.
        /// </summary>
        public override void Validate(string propertyName)
        {
            base.Validate(propertyName);

            switch (propertyName)
            {
                case "Notification":
                    ValidationHelper.NullValidation("Notification", Notification);
                    ValidationHelper.StringLengthValidation("Notification", Notification, MetadataConstants.MaxNotificationLength);
                    break;
            }
        }

        public override string ToString()
        {
            return string.Format("RefreshNotification: Notification={0}", Notification);
        }
    }

    #region RefreshNotifications

    /// <summary>
    /// Zusammenstellung von unterschiedlichen Aktualisierungshinweisen.
    /// </summary>
    [Serializable]
    public class RefreshNotifications : DataContainerSet<RefreshNotification>
    {
        /// <summary>
        /// Initialisiert die <see cref="RefreshNotifications"/> Klasse.
        /// </summary>
        public RefreshNotifications()
        {
        }

        /// <summary>
        /// Initialisiert die <see cref="RefreshNotifications"/> Klasse mit den angegebenen Daten.
        /// </summary>
        /// <param name="element">Instanz von IDataContainerElement</param>
        public RefreshNotifications(IDataContainerElement element) : base(element)
        {
        }

        /// <summary>
        /// Initialisiert die <see cref="RefreshNotifications"/> Klasse mit den angegebenen Daten.
        /// </summary>
        /// <param name="semicolonSeparatedList"></param>
        public RefreshNotifications(string semicolonSeparatedList) : this()
        {
            // Parsing replaces the content, so the string constructor always yields exactly the
            // entries found in the list.
            CreateFromList(semicolonSeparatedList);
        }

        /// <summary>
        /// Erstellt Hinweise aus der semikolongetrennten Liste. 
        /// </summary>
        /// <param name="semicolonSeparatedList">semikolongetrennte Liste von Hinweisen</param>
        public void CreateFromList(string semicolonSeparatedList)
        {
            // Clearing comes before the empty check, so a null or empty list leaves the set empty
            // rather than keeping earlier entries.
            Clear();
            if (string.IsNullOrEmpty(semicolonSeparatedList))
            {
                return;
            }

            // Empty segments are dropped, so "A;;B;" gives two entries; a segment made only of
            // spaces is kept and trims to an empty notification.
            var notifications = semicolonSeparatedList.Split(new[] {';'}, StringSplitOptions.RemoveEmptyEntries);
            foreach (var notification in notifications)
            {
                // Each entry is trimmed, so " A ; B" gives "A" and "B".
                Add(new RefreshNotification {Notification = notification.Trim()});
            }
        }

        /// <summary>
        /// Format der Zeichenfolgendarstellung.
        /// </summary>
        /// <returns>Zeichenfolgendarstellung</returns>
        public override string ToString()
        {
            return string.Format("RefreshNotifications: Count={0}", Count);
        }
    }

    #endregion
}
