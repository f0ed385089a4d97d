using System;
using System.Collections.Generic;
using Renlarex.Core.Data;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Basisklasse für Datenlinks.
    /// </summary>
    public abstract class AppLibraryExecuteBase : IAppLibraryExecute
    {
        /// <summary>
        /// Member, um den Mandantenkontext bzw. die serverseitige Umgebung zu simulieren.
        /// </summary>
        private Mandant _mandant;

        /// <summary>
        /// Member, in dessen Wert an den Aufrufer retourniert wird.
        /// </summary>
        private string _functionName;

        /// <summary>
        /// Member, in dessen Wert an den Aufrufer retourniert wird.
        /// </summary>
        private object _clientLink;

        /// <summary>
        /// Member, in dessen Wert an den Aufrufer retourniert wird.
        /// </summary>
        private DataContainer _data;

        private string _customParam;

        private Dictionary<string, object> _MacroTempVars;

        /// <summary>
        /// Derived data links implement the function here. It runs inside Entry after all context
        /// fields are set, and Entry returns its result unchanged.
        /// </summary>
        protected abstract string Execute();

        /// <summary>
        /// Methode zur Aufnahme des Funktions- bzw. Makroaufruf.
        /// </summary>
        /// <param name="mandant">Enthält bei der Ausführung vom Client den Mandantenkontext, während der Ausführung von Druckfunktionen den Aufrufkontext.</param>
        /// <param name="functionName">Name der gewünschten Funktion, die hier verwaltet wird.</param>
        /// <param name="clientLink">Ggf. Rückreferenz zum aufrufenden Client.</param>
        /// <param name="data">Parameterübergaben bzw. Datencontainer.</param>
        /// <returns>Zeichenkettenarray, welche letztlich NICHT übergeben wird bzw. nur unter besonderen Umständen.</returns>
        public string Entry(Mandant mandant, string functionName, object clientLink, ref DataContainer data, string customParam, ref Dictionary<string, object> transferContainer)
        {
            // A null mandant or an empty function name is rejected before any field is written, so
            // a failed call leaves the previous context in place.
            if (mandant == null)
            {
                throw new ArgumentNullException("context");
            }

            if (string.IsNullOrEmpty(functionName))
            {
                throw new ArgumentNullException("functionName");
            }

            _mandant = mandant;
            _functionName = functionName;
            _clientLink = clientLink;
            _data = data;
            _customParam = customParam;

            // Macro variables are picked up only when the caller's container holds the
            // "makroVariablen" key; otherwise MacroTempVars keeps whatever value it already had.
            if (transferContainer != null)
            {
                if (transferContainer.ContainsKey("makroVariablen"))
                {
                    _MacroTempVars = (Dictionary<string, object>)transferContainer["makroVariablen"];
                }
            }

            string result = Execute();

            // These are written back after Execute so that a Data or MacroTempVars replaced by the
            // derived class reaches the caller.
            data = _data;
            if (_MacroTempVars != null && transferContainer != null)
            {
                transferContainer["makroVariablen"] = _MacroTempVars;
            }
            return result;
        }

        /// <summary>
        /// This overload uses a throwaway container, so macro variables set by Execute are not
        /// returned to this caller.
        /// </summary>
        public string Entry(Mandant mandant, string functionName, object clientLink, ref DataContainer data, string customParam)
        {
            Dictionary<string, object> transferContainer = new Dictionary<string, object>();
            return Entry(mandant, functionName, clientLink, ref data, customParam, ref transferContainer);
        }


        protected Mandant Mandant
        {
            get
            {
                return _mandant;
            }
        }

        protected string FunctionName
        {
            get { return _functionName; }
        }

        protected object ClientLink
        {
            get { return _clientLink; }
        }

        protected DataContainer Data
        {
            get { return _data; }
            set { _data = value; }
        }

        protected string CustomParam
        {
            get { return _customParam; }
        }

        protected Dictionary<string, object> MacroTempVars
        {
            get { return _MacroTempVars; }
            set { _MacroTempVars = value; }
        }
    }
}
