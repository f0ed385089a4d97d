using System;
using System.Globalization;

namespace Renlarex.Core.Tools
{
    /// <summary>
    /// Basis der Fehler des <see cref="Calculator"/>; trägt die Position des fehlerhaften Zeichens
    /// (0-basiert).
    /// </summary>
    [Serializable]
    public abstract class CalculatorException : Exception
    {
        protected CalculatorException(string message, int wrongCharacterPosition)
            : base(string.Format(CultureInfo.CurrentCulture, message, wrongCharacterPosition + 1))
        {
            WrongCharacterPosition = wrongCharacterPosition;
        }

        public int WrongCharacterPosition { get; private set; }
    }

    /// <summary>
    /// Der Ausdruck ist an der Position nicht lesbar.
    /// </summary>
    [Serializable]
    public class CalculatorParseException : CalculatorException
    {
        public CalculatorParseException(int wrongCharacterPosition)
            : base("Der Ausdruck kann an Position {0} nicht gelesen werden.", wrongCharacterPosition)
        {
        }
    }

    /// <summary>
    /// Unbekannte Funktion an der Position.
    /// </summary>
    [Serializable]
    public class CalculatorFunctionNameException : CalculatorException
    {
        public CalculatorFunctionNameException(int wrongCharacterPosition)
            : base("Unbekannter Funktionsname an Position {0}.", wrongCharacterPosition)
        {
        }
    }

    /// <summary>
    /// Division durch 0 an der Position.
    /// </summary>
    [Serializable]
    public class CalculatorDivideByZeroException : CalculatorException
    {
        public CalculatorDivideByZeroException(int wrongCharacterPosition)
            : base("Division durch 0 an Position {0}.", wrongCharacterPosition)
        {
        }
    }

    /// <summary>
    /// Die Funktion an der Position kann nicht berechnet werden.
    /// </summary>
    [Serializable]
    public class CalculatorFunctionCalculationException : CalculatorException
    {
        public CalculatorFunctionCalculationException(int wrongCharacterPosition)
            : base("Die Funktion an Position {0} kann nicht berechnet werden.", wrongCharacterPosition)
        {
        }
    }
}
