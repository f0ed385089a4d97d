using System;
using System.Diagnostics;
using System.IO;
using System.Security.AccessControl;
using System.Security.Permissions;
using System.Security.Principal;
using System.Threading;

namespace Renlarex.Core.Diagnostics
{
    /// <summary>
    /// Writes entries through an ITraceTargetWriter. If that writer is also ITraceArchivable, it
    /// archives the file once the size or time limit is reached.
    /// </summary>
    [HostProtection(SecurityAction.LinkDemand, Synchronization = true)]
    public class RollingFlatFileTraceListener : TraceListener
    {
        private ITraceTargetWriter _writer;
        private long _rollingInterval;
        private bool _rollingIntervalInitialized;
        private string _logArchivePath;
        private bool _logArchivePathInitialized;
        private RollType _rollingBehavior;
        private bool _rollingBehaviorInitialized;
        private Mutex _archiveMutex;
        /// <summary>
        /// MinValue means the next roll date has not been computed yet. GetNextRollDate fills it in
        /// on the first time-based check.
        /// </summary>
        private DateTime _nextRollDate = DateTime.MinValue;
        private readonly object _syncLock = new object();

        #region Constants
        private const string RollIntervalAttributeName = "rollInterval";
        private const string LogArchivePathAttributeName = "rollArchivePath";
        private const string RollingBehaviorAttributeName = "rollType";

        /// <summary>
        /// Every instance in every process using this name shares one mutex, so archiving is
        /// serialized across all of them.
        /// </summary>
        private const string MutextName = "Local/sagedeappsrvtracelistener";

        /// <summary>
        /// For FileSize the interval counts kilobytes: 20000 × 1024 = 20,480,000 bytes. For
        /// time-based types it counts minutes, hours, days, weeks or months.
        /// </summary>
        private const long DefaultRollingInterval = 20000; //20MB
        private const RollType DefaultRollType = RollType.FileSize;

        private static readonly string[] SupportedAttributes = new string[] { RollIntervalAttributeName, LogArchivePathAttributeName, RollingBehaviorAttributeName };
        #endregion

        #region Writer Methods
        /// <summary>
        /// Creates a <see cref="RollingFlatFileTraceListener"/> without an underlying writer.
        /// </summary>
        public RollingFlatFileTraceListener() { }

        /// <summary>
        /// Creates a <see cref="RollingFlatFileTraceListener"/> that uses the specified <see cref="Stream"/> as its underlying TextWriter.
        /// </summary>
        /// <param name="stream">The <see cref="Stream"/> that is used as the underlying <see cref="TextWriter"/>.</param>
        public RollingFlatFileTraceListener(Stream stream)
            : this(stream, string.Empty)
        { }

        /// <summary>
        /// Creates a <see cref="RollingFlatFileTraceListener"/> that uses the specified <see cref="StreamWriter"/> as its underlying TextWriter.
        /// </summary>
        /// <param name="writer">The <see cref="StreamWriter"/> that is used as the underlying <see cref="TextWriter"/>.</param>
        public RollingFlatFileTraceListener(StreamWriter writer)
            : this(writer, string.Empty)
        { }

        /// <summary>
        /// Creates a <see cref="RollingFlatFileTraceListener"/> that writes output to the specified file.
        /// </summary>
        /// <param name="fileName">The name of the file to which the underlying <see cref="TextWriter"/> writes. </param>
        public RollingFlatFileTraceListener(string fileName)
        {
            _writer = new TraceTargetFlatFileWriter(fileName);
        }

        /// <summary>
        /// Creates a <see cref="RollingFlatFileTraceListener"/> with the specified name 
        /// and uses the specified <see cref="Stream"/> as its underlying TextWriter.
        /// </summary>
        /// <param name="stream">The <see cref="Stream"/> that is used as the underlying <see cref="TextWriter"/>.</param>
        /// <param name="name">The name of the new instance of <see cref="RollingFlatFileTraceListener"/>.</param>
        public RollingFlatFileTraceListener(Stream stream, string name)
            : base(name)
        {
            if (stream == null)
                throw new ArgumentNullException("stream");
            // The stream is wrapped in a new StreamWriter that Close will close through _writer.
            _writer = new TraceTargetStreamWriter(new StreamWriter(stream));
        }

        /// <summary>
        /// Creates a <see cref="RollingFlatFileTraceListener"/> with the specified name 
        /// and writer.
        /// </summary>
        /// <param name="writer">The <see cref="StreamWriter"/> that is used as the underlying <see cref="TextWriter"/>.</param>
        /// <param name="name">The name of the new instance of <see cref="RollingFlatFileTraceListener"/>.</param>
        public RollingFlatFileTraceListener(StreamWriter writer, string name)
            : base(name)
        {
            if (writer == null)
                throw new ArgumentNullException("writer");
            _writer = new TraceTargetStreamWriter(writer);
        }

        /// <summary>
        /// Creates a <see cref="RollingFlatFileTraceListener"/> with the specified name and that writes to the specified file.
        /// </summary>
        /// <param name="fileName">The name of the file to which the underlying <see cref="TextWriter"/> writes.</param>
        /// <param name="name">The name of the new instance of <see cref="RollingFlatFileTraceListener"/>.</param>
        public RollingFlatFileTraceListener(string fileName, string name)
            : base(name)
        {
            _writer = new TraceTargetFlatFileWriter(fileName);
        }

        /// <summary>
        /// The parameterless constructor leaves _writer null. This must run before Write,
        /// WriteLine, Flush or Close.
        /// </summary>
        protected void Initialize(string fileName)
        {
            _writer = new TraceTargetFlatFileWriter(fileName);
            _rollingBehavior = DefaultRollType;
            _rollingInterval = DefaultRollingInterval;
        }

        /// <summary>
        /// Closes the underlying writer so that it no longer receives tracing or debugging output.
        /// </summary>
        public override void Close()
        {
            _writer.Close();
        }

        /// <summary>
        /// Flushes the output buffer for the underlying writer.
        /// </summary>    
        public override void Flush()
        {
            _writer.Flush();
        }

        /// <summary>
        /// Writes a message to the underlying writer.
        /// </summary>
        /// <param name="message">A message to write.</param>
        public override void Write(string message)
        {
            // WriteIndent writes nothing here, so no indentation ever reaches the file.
            if (NeedIndent)
                WriteIndent();

            _writer.Write(message);

        }

        /// <summary>
        /// Writes a message to the underlying writer followed by a line terminator.
        /// </summary>
        /// <param name="message">A message to write.</param>
        public override void WriteLine(string message)
        {
            if (NeedIndent)
                WriteIndent();

            _writer.WriteLine(message);
            // Tells TraceListener that the next write starts a new line.
            NeedIndent = true;
        }

        #region Properties

        public long RollingInterval
        {
            get
            {
                lock (_syncLock)
                {
                    if (!_rollingIntervalInitialized)
                    {
                        if (Attributes.ContainsKey(RollIntervalAttributeName))
                        {
                            // TryParse sets the value to 0 when the text does not parse, and 0
                            // turns off size-based rolling.
                            long.TryParse(Attributes[RollIntervalAttributeName], out _rollingInterval);
                        }
                        _rollingIntervalInitialized = true;
                    }
                }

                return _rollingInterval;
            }
            set
            {
                lock(_syncLock)
                {
                    _rollingInterval = value;
                    _rollingIntervalInitialized = true;
                }
            }
        }

        public string LogArchivePath
        {
            get
            {
                lock (_syncLock)
                {
                    if (!_logArchivePathInitialized)
                    {
                        if (Attributes.ContainsKey(LogArchivePathAttributeName))
                        {
                            _logArchivePath = Attributes[LogArchivePathAttributeName];
                        }
                        _logArchivePathInitialized = true;
                    }
                }

                return _logArchivePath;
            }
            set
            {
                lock (_syncLock)
                {
                    _logArchivePath = value;
                    _logArchivePathInitialized = true;
                }
            }
        }

        public RollType RollingBehavior
        {
            get
            {
                lock (_syncLock)
                {
                    if (!_rollingBehaviorInitialized)
                    {
                        if (Attributes.ContainsKey(RollingBehaviorAttributeName))
                        {
                            try
                            {
                                // Case-insensitive. Enum.Parse also accepts numeric strings, even
                                // ones that match no defined member.
                                _rollingBehavior = (RollType)Enum.Parse(typeof(RollType), Attributes[RollingBehaviorAttributeName],true);
                            }
                            catch (ArgumentException)
                            {
                                // An unknown name falls back to None, which turns rolling off.
                                _rollingBehavior = RollType.None;
                            }
                        }
                        else
                        {
                            // A missing rollType attribute also means no rolling.
                            _rollingBehavior = RollType.None;
                        }
                        _rollingBehaviorInitialized = true;
                    }
                }

                return _rollingBehavior;
            }
            set
            {
                lock (_syncLock)
                {
                    _rollingBehavior = value;
                    _rollingBehaviorInitialized = true;
                }
            }
        }
        #endregion
        #endregion

        #region Internal Implementation
        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                // The writer is closed before the mutex handle is released.
                Close();
                if (_archiveMutex != null)
                {
                    _archiveMutex.Close();
                }
            }
        }

        /// <summary>
        /// Returns the attributes supported by the trace listener.
        /// </summary>
        protected override string[] GetSupportedAttributes()
        {
            return SupportedAttributes;
        }

        protected void RollIfRequired()
        {
            var archiveWriter = _writer as ITraceArchivable;
            // Writers that cannot archive are never rolled.
            if (archiveWriter == null) return;
            // The first check spares the mutex on most writes.
            if (IsRollRequired(archiveWriter))
            {
                ArchiveMutex.WaitOne();
                try
                {
                    // Checked again while holding the mutex. Another thread or process may have
                    // rolled in the meantime, and the file must not be archived twice.
                    if (IsRollRequired(archiveWriter))
                    {
                        this.PerformRoll(archiveWriter);
                        // The next roll date is set only after the archive call returns. If
                        // CreateArchive throws, the old date stays and the finally still releases
                        // the mutex.
                        this.PerformAfterRoll();
                    }
                }
                finally
                {
                    // ReleaseMutex must run on the thread that called WaitOne, which the finally
                    // block guarantees.
                    ArchiveMutex.ReleaseMutex(); ;
                }
            }
        }

        private bool IsRollRequired(ITraceArchivable archiveCreator)
        {

            if(RollingBehavior== RollType.None)
            {
                return false;
            }

            if(RollingBehavior== RollType.FileSize)
            {
                // The RollingInterval property is read first, which loads _rollingInterval from
                // the attributes before the field is used. Zero or a negative value disables size
                // rolling.
                if (RollingInterval > 0 && _writer != null && archiveCreator.CurrentSize > (_rollingInterval * 1024))
                {
                    return true;
                }
            }
            else
            {
                DateTime rollDate = GetNextRollDate(archiveCreator);
                // Guards against the MinValue marker meaning "no date computed".
                if (DateTime.Now.CompareTo(rollDate) >= 0 && rollDate > DateTime.MinValue)
                {
                    return true;
                }
            }


            return false;
        }

        private void PerformAfterRoll()
        {
            if (RollingBehavior != RollType.FileSize)
            {
                // Counts from now, not from the previous roll date. With Hour and an interval of
                // 2, a roll at 12:05 sets the next one to 14:05.
                SetNextRollDate(ComputeNextRollDate(DateTime.Now));
            }
        }
        private void PerformRoll(ITraceArchivable archiveCreator)
        {
            archiveCreator.CreateArchive(LogArchivePath); 
        }

        private DateTime GetNextRollDate(ITraceArchivable archiveCreator)
        {
            if (_nextRollDate == DateTime.MinValue)
            {
                // The first date counts from archiveCreator.CurrentDate. With Hour and an interval
                // of 2, a file dated 10:00 rolls at 12:00 or later.
                _nextRollDate = ComputeNextRollDate(archiveCreator.CurrentDate);
            }
            return _nextRollDate;
        }

        private void SetNextRollDate(DateTime value)
        {
            _nextRollDate = value;
        }

        private DateTime ComputeNextRollDate(DateTime lastRollDate)
        {
            // Reads the field directly. Both callers run after the RollingBehavior property has
            // loaded it from the attributes.
            switch (_rollingBehavior)
            {
                case RollType.Minute: return lastRollDate.AddMinutes(RollingInterval);
                case RollType.Hour: return lastRollDate.AddHours(RollingInterval);
                case RollType.Day: return lastRollDate.AddDays(RollingInterval);
                case RollType.Week: return lastRollDate.AddDays(RollingInterval * 7);
                // Convert.ToInt32 throws OverflowException for intervals outside the Int32 range.
                case RollType.Month: return lastRollDate.AddMonths(Convert.ToInt32(RollingInterval));
                // MaxValue can never be reached, so other types never roll by time.
                default: return DateTime.MaxValue;
            }
        }

        private Mutex ArchiveMutex
        {
            get
            {
                // Created on the first roll that is needed, and kept until Dispose.
                if(_archiveMutex==null)
                {
                    MutexSecurity security = new MutexSecurity();
#pragma warning disable SYSLIB0008 // Type, member, constructor or attribute is obsolete
                    security.AddAccessRule(new MutexAccessRule(new SecurityIdentifier(WellKnownSidType.WorldSid, null), MutexRights.FullControl, AccessControlType.Allow)); 
#pragma warning restore SYSLIB0008 // Type, member, constructor or attribute is obsolete
                    // false means the mutex is not owned at creation. Ownership is taken only by
                    // WaitOne in RollIfRequired.
                    _archiveMutex = new Mutex(false,MutextName, out _, security);
                }

                return _archiveMutex; 
            }
        }

        protected override void WriteIndent()
        {
            //Important, do not write indent. The current implementation of the indent creates garbage in the log file
        }

        #endregion
    }
}
