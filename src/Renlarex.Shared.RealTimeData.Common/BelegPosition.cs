namespace Renlarex.Shared.RealTimeData.Common
{
    using System;
    using System.Text;
    using System.Runtime;

    using Renlarex.Core.ComponentModel;
    using Renlarex.Core.Data;

    /// <summary>
    /// The note position object
    /// </summary>
    [Serializable]
    public class BelegPosition : DataContainer
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="BelegPosition" /> class.
        /// </summary>
        public BelegPosition()
            : this(0, 0)
        {
        }

        /// <summary>
        /// The note position object
        /// </summary>
        /// <param name="capacity">
        /// The maximal count of properties this container can store at start (including the
        /// ones from the base class).
        /// </param>
        /// <param name="childrenCapacity">
        /// The maximal count of child containers this container can store at start.
        /// </param>
        public BelegPosition(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
        }

        /// <summary>
        /// The note position object
        /// </summary>
        /// <param name="container">
        /// The IDataContainerElement that should be wrapped by this container.
        /// </param>
        public BelegPosition(IDataContainerElement container)
            : base(container)
        {
        }

        #region Overloaded methods

        /// <summary>
        /// A string representation of the object.
        /// </summary>
        /// <returns>A string that represents the current object.</returns>
        public override string ToString()
        {
            // Dumps every stored field of the position as "key = value" lines.
            StringBuilder sb = new StringBuilder();
            object value = null;
            foreach (string key in this.FieldNames)
            {
                value = this[key];
                sb.Append(key);
                sb.Append(" = ");
                // Null values print as an empty string.
                sb.AppendLine(value != null ? value.ToString() : string.Empty);
            }

            return sb.ToString();
        }

        // ReSharper disable InconsistentNaming

        public enum Positionstyp
        {
            /// <summary>
            /// -99 marks an undefined type. All other members take their numbers from
            /// BelegPositionTyp, so the two enums stay numerically aligned.
            /// </summary>
            NichtDefiniert = -99,
            /// <summary>
            /// Position vom Typ Titel
            /// </summary>
            Titel = BelegPositionTyp.Titel,
            /// <summary>
            /// Position vom Typ Artikel
            /// </summary>
            Artikel = BelegPositionTyp.Artikel,
            /// <summary>
            /// Position vom Typ Zwischensumme
            /// </summary>
            Zwischensumme = BelegPositionTyp.Zwischensumme,
            /// <summary>
            /// Position vom Typ Texte
            /// </summary>
            Texte = BelegPositionTyp.Texte,
            /// <summary>
            /// Position vom Typ Alternativ
            /// </summary>
            Alternativ = BelegPositionTyp.Optional,

            /// <summary>
            /// Anzahlung für definierte Leistung
            /// </summary>
            AnzahlungFuerLeistung = BelegPositionTyp.AnzahlungFuerLeistungsverzeichnis,

            /// <summary>
            /// Anzahlung ohne Leistungsbezug
            /// </summary>
            AnzahlungOhneLeistung = BelegPositionTyp.AnzahlungNichtFuerLeistungsverzeichnis,
        }
        #endregion
    }
}
