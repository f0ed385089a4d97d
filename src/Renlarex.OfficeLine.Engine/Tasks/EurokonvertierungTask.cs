using System;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Shared;


namespace Renlarex.OfficeLine.Engine.Tasks
{
    /// <summary>
    /// Umstellen auf das Währungssystem Euro (Wechseln der  Primär- und Sekundärwährung mit Umrechnung der Währungsgeldbeträge).
    /// </summary>
    public abstract class EurokonvertierungTask : TaskBase
    {
        #region variables

        // Flags um zu entscheiden welche Umrechnungslogik verwendet werden soll.
        // Migrierte Daten von Vorversionen oder relativ neue Mandanten
        private bool _isNewVersion;
        /// <summary>
        /// Plain storage; the derived task decides how the year is used during conversion.
        /// </summary>
        private short _jahr;
        // Flag um zu entscheiden, ob beim Kontokorrent die Umrechnung durchgeführt werden soll
        // Beim Migrieren von Kunden soll das Kontokorrent nicht umgerechnet werden, ansonsten doppelt
        private bool _mustConvertKontokorrent;
        /// <summary>
        /// Only stored here; its meaning is given by the derived conversion task.
        /// </summary>
        private short _mode;

        #endregion

        /// <summary>
        /// Abstract; concrete conversion tasks supply Run, Reset and the parameter mapping.
        /// </summary>
        protected EurokonvertierungTask(Mandant mandant)
            : base(mandant)
        {
        }

        public short Jahr
        {
            get
            {
                return _jahr;
            }
            set
            {
                _jahr = value;
            }
        }

        public bool IsNewVersion
        {
            get
            {
                return _isNewVersion;
            }
            set
            {
                _isNewVersion = value;
            }
        }

        public short Mode
        {
            get
            {
                return _mode;
            }
            set
            {
                _mode = value;
            }
        }

        public bool MustConvertKontokorrent
        {
            get
            {
                return _mustConvertKontokorrent;
            }
            set
            {
                _mustConvertKontokorrent = value;
            }
        }
    }
}
