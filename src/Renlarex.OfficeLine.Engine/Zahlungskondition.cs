/*
 * Holds payment-term values as plain read/write properties with no logic of its own. Each setter
 * stores its value unchanged, and each getter returns it as stored. Nothing is validated, derived,
 * formatted or persisted here.
 */
using System;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Zahlungsbedingungen etc.
    /// </summary>
    public class Zahlungskondition
    {
        /// <summary>
        /// Key value of the payment terms. No check for null, empty strings or uniqueness is done
        /// in this class.
        /// </summary>
        private string _schluessel;
        private string _inkassoart;
        private string _nettobedingung;
        private string _skontobedingung1;
        private string _skontobedingung2;
        /// <summary>
        /// Both discount percentages start at 0 and take any decimal, including negative values or
        /// values above 100. Nothing checks that they match the discount conditions stored in the
        /// two string fields.
        /// </summary>
        private decimal _skontoprozent1;
        private decimal _skontoprozent2;

        /// <summary>
        /// The four card text fields are kept as given. They stay null until set.
        /// </summary>
        private string _kreditkarteGesellschaft;
        private string _kreditkarteNummer;
        private string _kreditkarteInhaber;
        private string _kreditkarteGenehmigung;
        /// <summary>
        /// Stored as a bare short without interpretation. It is 0 until set.
        /// </summary>
        private short _kreditkarteGueltigkeit;

        private string _vertreter;

        /// <summary>
        /// A short that starts at 0. Nothing links it to the date or the assignee fields below.
        /// </summary>
        private short _zession;
        /// <summary>
        /// A non-nullable DateTime, so an unset value reads as DateTime.MinValue rather than null.
        /// </summary>
        private DateTime _zessionDatum;
        private string _zessionar;

        private string _azv;

        /// <summary>
        /// Sets no values: all string properties start as null and all numeric properties as 0.
        /// </summary>
        public Zahlungskondition()
        {
        }

        /// <summary>
        /// Gets or sets schluessel
        /// </summary>
        public string Schluessel
        {
            get
            {
                return _schluessel;
            }
            set
            {
                // Accepts null and empty strings alike. No trimming or case handling is done.
                _schluessel = value;
            }
        }

        /// <summary>
        /// Gets or sets inkassoart
        /// </summary>
        public string Inkassoart
        {
            get
            {
                return _inkassoart;
            }
            set
            {
                _inkassoart = value;
            }
        }

        /// <summary>
        /// Gets or sets nettobedingung
        /// </summary>
        public string Nettobedingung
        {
            get
            {
                return _nettobedingung;
            }
            set
            {
                _nettobedingung = value;
            }
        }

        /// <summary>
        /// Gets or sets skontobedingung1
        /// </summary>
        public string Skontobedingung1
        {
            get
            {
                return _skontobedingung1;
            }
            set
            {
                _skontobedingung1 = value;
            }
        }

        /// <summary>
        /// Gets or sets skontobedingung2
        /// </summary>
        public string Skontobedingung2
        {
            get
            {
                return _skontobedingung2;
            }
            set
            {
                _skontobedingung2 = value;
            }
        }

        /// <summary>
        /// Gets or sets skontoprozent1
        /// </summary>
        public decimal Skontoprozent1
        {
            get
            {
                return _skontoprozent1;
            }
            set
            {
                // The value is kept at full decimal precision, with no rounding applied.
                _skontoprozent1 = value;
            }
        }

        /// <summary>
        /// Gets or sets skontoprozent2
        /// </summary>
        public decimal Skontoprozent2
        {
            get
            {
                return _skontoprozent2;
            }
            set
            {
                _skontoprozent2 = value;
            }
        }

        /// <summary>
        /// Gets or sets kreditkarteGesellschaft
        /// </summary>
        public string KreditkarteGesellschaft
        {
            get
            {
                return _kreditkarteGesellschaft;
            }
            set
            {
                _kreditkarteGesellschaft = value;
            }
        }

        /// <summary>
        /// Gets or sets kreditkarteNummer
        /// </summary>
        public string KreditkarteNummer
        {
            get
            {
                return _kreditkarteNummer;
            }
            set
            {
                _kreditkarteNummer = value;
            }
        }

        /// <summary>
        /// Gets or sets kreditkarteInhaber
        /// </summary>
        public string KreditkarteInhaber
        {
            get
            {
                return _kreditkarteInhaber;
            }
            set
            {
                _kreditkarteInhaber = value;
            }
        }

        /// <summary>
        /// Gets or sets kreditkarteGenehmigung
        /// </summary>
        public string KreditkarteGenehmigung
        {
            get
            {
                return _kreditkarteGenehmigung;
            }
            set
            {
                _kreditkarteGenehmigung = value;
            }
        }

        /// <summary>
        /// Gets or sets kreditkarteGueltigkeit
        /// </summary>
        public short KreditkarteGueltigkeit
        {
            get
            {
                return _kreditkarteGueltigkeit;
            }
            set
            {
                _kreditkarteGueltigkeit = value;
            }
        }

        /// <summary>
        /// Gets or sets vertreter
        /// </summary>
        public string Vertreter
        {
            get
            {
                return _vertreter;
            }
            set
            {
                _vertreter = value;
            }
        }

        /// <summary>
        /// Gets or sets zession
        /// </summary>
        public short Zession
        {
            get
            {
                return _zession;
            }
            set
            {
                _zession = value;
            }
        }

        /// <summary>
        /// Gets or sets zessionDatum
        /// </summary>
        public DateTime ZessionDatum
        {
            get
            {
                return _zessionDatum;
            }
            set
            {
                // Any DateTime is accepted, including DateTime.MinValue, and its Kind is kept as
                // passed in.
                _zessionDatum = value;
            }
        }

        /// <summary>
        /// Gets or sets zessionar
        /// </summary>
        public string Zessionar
        {
            get
            {
                return _zessionar;
            }
            set
            {
                _zessionar = value;
            }
        }

        /// <summary>
        /// Gets or sets azv
        /// </summary>
        public string Azv
        {
            get
            {
                return _azv;
            }
            set
            {
                // Stored as given, like every other property of this class. Callers must do any
                // validation themselves.
                _azv = value;
            }
        }
    }
}
