namespace Renlarex.Shared.RealTimeData.Common
{
    using System;
    using System.Text;
    using System.Runtime;

    using Renlarex.Core.ComponentModel;
    using Renlarex.Core.Data;

    /// <summary>
    /// The Beleg object. Contains information about a Note, like header information,
    /// positions, contacts or templates.
    /// </summary>
    [Serializable]
    public class Beleg : DataContainer
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="Beleg" /> class.
        /// </summary>
        public Beleg()
            : this(0, 0)
        {
        }

        /// <summary>
        /// The Beleg object. Contains information about a Note, like header information,
        /// positions, contacts or templates.
        /// </summary>
        /// <param name="capacity">
        /// The maximal count of properties this container can store at start (including the
        /// ones from the base class).
        /// </param>
        /// <param name="childrenCapacity">
        /// The maximal count of child containers this container can store at start.
        /// </param>
        public Beleg(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
        }

        /// <summary>
        /// The Beleg object. Contains information about a Note, like header information,
        /// positions, contacts or templates.
        /// </summary>
        /// <param name="container">
        /// The IDataContainerElement that should be wrapped by this container.
        /// </param>
        public Beleg(IDataContainerElement container)
            : base(container)
        {
        }

        /// <summary>
        /// The positions contained in the Beleg.
        /// </summary>
        public BelegPositionen BelegPositionen
        {
            // The child getters create an empty collection on first access, so callers can add
            // positions without checking for null.
            get
            {
                return GetChild<BelegPositionen>(
                    "BelegPositionen",
                    () => { return new BelegPositionen(); });
            }

            // Replaces the stored child under the same name that the getter reads.
            set { SetChild<BelegPositionen>(value, "BelegPositionen"); }
        }

        /// <summary>
        /// The contacts in the Beleg.
        /// </summary>
        public AnsprechpartnerListe AnsprechpartnerListe
        {
            get
            {
                // An empty contact list is supplied when the child is absent.
                return GetChild<AnsprechpartnerListe>(
                    "AnsprechpartnerListe",
                    () => { return new AnsprechpartnerListe(); });
            }

            set { SetChild<AnsprechpartnerListe>(value, "AnsprechpartnerListe"); }
        }

        /// <summary>
        /// Gets or sets a value indicating whether the <see cref="Beleg" /> has been changed
        /// since last save.
        /// </summary>
        public bool IsChanged { get; set; }

        /// <summary>
        /// The templates contained in the Beleg.
        /// </summary>
        public MusterVertraege MusterVertraege
        {
            get
            {
                // An empty template collection is supplied when the child is absent.
                return GetChild<MusterVertraege>(
                    "MusterVertraege",
                    () => { return new MusterVertraege(); });
            }

            set { SetChild<MusterVertraege>(value, "MusterVertraege"); }
        }

        #region Overloaded methods

        /// <summary>
        /// A string representation of the object.
        /// </summary>
        /// <returns>A string that represents the current object.</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            object value = null;
            // Lists every stored field, one per line as "key = value". Child containers such as
            // the positions are printed only if they appear in FieldNames.
            foreach (string key in this.FieldNames)
            {
                value = this[key];
                sb.Append(key);
                sb.Append(" = ");
                // Null values are printed as an empty string, so the line becomes "key = " instead
                // of throwing.
                sb.AppendLine(value != null ? value.ToString() : string.Empty);
            }

            return sb.ToString();
        }

        #endregion
    }
}
