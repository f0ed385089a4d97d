/*
 * Writes pattern-formatted trace output to the console in a foreground color chosen by event type.
 * WriteMessage, an override of the base writer's hook, saves Console.ForegroundColor, sets the
 * mapped color, lets the base text-writer listener write the pattern output, and then restores the
 * saved color. The bool constructor fills the color table, and the other two constructors chain to
 * it, so every instance gets the same mapping.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Security.Permissions;

namespace Renlarex.Core.Diagnostics
{
    [HostProtection(SecurityAction.LinkDemand, Synchronization = true)]
    public class ConsoleColoredPatternTraceListener : TextWriterPatternTraceListener
    {
        public ConsoleColoredPatternTraceListener()
            : this(false)
        {
        }


        /// <summary>
        /// Chains to the standard-output constructor first, so the color table exists before
        /// Pattern is assigned.
        /// </summary>
        public ConsoleColoredPatternTraceListener(string pattern)
            : this(false)
        {
            Pattern = pattern;
        }


        #region Private fields
        private readonly Dictionary<TraceEventType, ConsoleColor> _eventColor = new Dictionary<TraceEventType, ConsoleColor>();
        #endregion

        /// <summary>
        /// True targets Console.Error and false targets Console.Out; in both cases the color change
        /// is made through the process-wide Console.ForegroundColor.
        /// </summary>
        public ConsoleColoredPatternTraceListener(bool useErrorStream)
            : base(useErrorStream ? Console.Error : Console.Out)
        {
            _eventColor.Add(TraceEventType.Verbose, ConsoleColor.DarkGray);
            _eventColor.Add(TraceEventType.Information, ConsoleColor.Gray);
            _eventColor.Add(TraceEventType.Warning, ConsoleColor.Yellow);
            _eventColor.Add(TraceEventType.Error, ConsoleColor.Red);
            _eventColor.Add(TraceEventType.Critical, ConsoleColor.Magenta);
            _eventColor.Add(TraceEventType.Start, ConsoleColor.White);
            _eventColor.Add(TraceEventType.Stop, ConsoleColor.White);
        }

        protected override void WriteMessage(LogInfoProvider info, PatternMessageWriter writer)
        {
            ConsoleColor originalColor = Console.ForegroundColor;
            Console.ForegroundColor = GetEventColor(info.EventType, originalColor);
            base.WriteMessage(info, writer);
            Console.ForegroundColor = originalColor;
        }

        /// <summary>
        /// Event types missing from the table, such as Suspend, Resume or Transfer, keep the color
        /// that was current before the write.
        /// </summary>
        private ConsoleColor GetEventColor(TraceEventType eventType, ConsoleColor defaultColor)
        {
            if (_eventColor.ContainsKey(eventType))
            {
                return _eventColor[eventType];
            }
            return (defaultColor);
        }
    }
}
