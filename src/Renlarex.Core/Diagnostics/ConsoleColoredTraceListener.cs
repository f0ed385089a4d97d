/*
 * Extends the standard console trace listener so that each TraceEvent call is written in a console
 * color chosen from its event type. Both TraceEvent overloads end in the formatted one. That
 * overload saves Console.ForegroundColor, sets the mapped color, lets the base listener filter and
 * write, and then restores the saved color. The mapping is fixed in the constructor.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Security.Permissions;
using Renlarex.Core.Diagnostics;

namespace Renlarex.Core.Diagnostics
{
    public class ConsoleColoredTraceListener : ConsoleTraceListener
    {
        #region Private fields

        private readonly Dictionary<TraceEventType, ConsoleColor> _eventColor = new Dictionary<TraceEventType, ConsoleColor>();

        #endregion

        #region Construction and destruction

        public ConsoleColoredTraceListener()
        {
            _eventColor.Add(TraceEventType.Verbose, ConsoleColor.DarkGray);
            _eventColor.Add(TraceEventType.Information, ConsoleColor.Gray);
            _eventColor.Add(TraceEventType.Warning, ConsoleColor.Yellow);
            _eventColor.Add(TraceEventType.Error, ConsoleColor.Red);
            _eventColor.Add(TraceEventType.Critical, ConsoleColor.Magenta);
            _eventColor.Add(TraceEventType.Start, ConsoleColor.White);
            _eventColor.Add(TraceEventType.Stop, ConsoleColor.White);
        }

        #endregion Construction and destruction

        #region Methods

        /// <summary>
        /// Passes the message as the single argument to "{0}", so braces inside it are written as
        /// text rather than read as format items, and the color handling lives in one overload.
        /// </summary>
        public override void TraceEvent(TraceEventCache eventCache, string source, TraceEventType eventType, int id, string message)
        {
            TraceEvent(eventCache, source, eventType, id, "{0}", new object[] {message});
        }

        public override void TraceEvent(TraceEventCache eventCache, string source, TraceEventType eventType, int id, string format, params object[] args)
        {            
            ConsoleColor originalColor = Console.ForegroundColor;
            Console.ForegroundColor = GetEventColor(eventType, originalColor);
            base.TraceEvent(eventCache, source, eventType, id, format, args);
            Console.ForegroundColor = originalColor;
        }

        /// <summary>
        /// Unmapped types such as Suspend, Resume or Transfer keep the color that was active before
        /// the call.
        /// </summary>
        private ConsoleColor GetEventColor(TraceEventType eventType, ConsoleColor defaultColor)
        {
            if (_eventColor.ContainsKey(eventType))
            {
                return _eventColor[eventType];
            }
            return (defaultColor);
        }

        #endregion Methods
    }
}
