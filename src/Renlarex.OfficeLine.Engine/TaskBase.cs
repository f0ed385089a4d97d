using System;
using System.Collections.Generic;
using Renlarex.OfficeLine.Shared;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Basisklasse aller Tasks
    /// </summary>
    public abstract class TaskBase : ITask, ITaskInterop
    {
        /// <summary>
        /// Holds one stored task parameter together with the wrapper type name and assembly
        /// identifier that the interop side reads back per parameter name.
        /// </summary>
        private struct TaskPropertyItem
        {
            internal object value;
            internal string comInteropInteropTypename;
            internal string comInteropInteropAssemblyIdentifier;

            /// <summary>
            /// The second argument is stored as the interop type name, so callers passing a wrapper
            /// type name fill that field.
            /// </summary>
            public TaskPropertyItem(object value, string comInteropWrapperTypename, string comInteropInteropAssemblyIdentifier)
            {
                this.value = value;
                comInteropInteropTypename = comInteropWrapperTypename;
                this.comInteropInteropAssemblyIdentifier = comInteropInteropAssemblyIdentifier;
            }
        }

        // whether a transaction, a meter or a status is still open and must be
        // cleaned up after the task has run
        private bool _insideTrans;
        /// <summary>
        /// Set by RaiseMeterInit and cleared by RaiseMeterRemove; Execute uses it to remove a meter
        /// that Run left open.
        /// </summary>
        private bool _insideMeter;
        /// <summary>
        /// Set by RaiseStatusSet and cleared by RaiseStatusReset; Execute uses it to reset a status
        /// that Run left open.
        /// </summary>
        private bool _insideStatus;

        // mandant (data source)
        private readonly Mandant _mandant;



        /// <summary>
        /// Tasklogik ausführen
        /// </summary>
        /// <returns>Flag ob die Ausführung erfolgreich war.</returns>
        /// <remarks>Das Ergebnis ist der Rückgabewert von <code>Run</code>.
        /// Bei einem Fehler oder einer noch offenen Transaktion ist das
        /// Ergebnis <code>false</code>.</remarks>
        public bool Execute()
        {
            bool result = false;

            // vor der Verarbeitung den ExitState auf true setzen -> Verarbeitung ist erfolgreich,
            // falls der Task im Rahmen seiner Logik keinen anderen ExitState zuweist
            _mandant.ApplicationStateInfo.Clear();

            // Reset runs before every Run, so a task object can be executed again and starts from
            // its own reset state each time.
            Reset();

            try
            {
                // Any exception from Run is caught here and only turns into a false result; it
                // never reaches the caller of Execute.
                result = Run();
            }
            catch
            {
                result = false;

                // Bei einem Fehler gibt es derzeit nichts weiter zu tun. Der AufruferCom-Wrapper bzw. der Job muss
                // selbst überprüfen oder einen Fehler seitens der Task zurückgeliefert bekommt.
            }
            finally
            {
                // uncompleted transactions are rolledback!
                if (_insideTrans)
                {
                    // A transaction still open after Run means Run did not commit, so the work is
                    // rolled back and the result forced to false even if Run returned true.
                    RollbackTransaction();
                    // Set after the rollback so a successful Run cannot report success for work
                    // that was discarded.
                    result = false;
                }

                // uncomplete (hanging) '100%'-meters are removed
                if (_insideMeter) RaiseMeterRemove(this, EventArgs.Empty);

                // uncomplete (hanging) status are removed
                if (_insideStatus) RaiseStatusReset(this, EventArgs.Empty);
            }

            // True only when Run returned true, did not throw and left no transaction open.
            return result;
        }

        // dictionray storing all properties
        private Dictionary<string, TaskPropertyItem> _propertiesDictionary;

        /// <summary>
        /// Es wird ein Task-Objekt im Kontext eines Mandanten erzeugt.
        /// </summary>
        /// <param name="mandant">Der verwendete Mandant.</param>
        protected TaskBase(Mandant mandant)
        {
            _mandant = mandant;
            // Parameter names are matched case-insensitively, so "Jahr" and "JAHR" address the
            // same entry.
            _propertiesDictionary = new Dictionary<string, TaskPropertyItem>(StringComparer.OrdinalIgnoreCase);
        }

        /// <summary>
        /// Liefert den Wert des Eigenschaftsfeldes mit dem angegebenen Namen.
        /// </summary>
        /// <param name="parametername">Name des Eigenschaftsfelds.</param>
        /// <returns>Wert des Eigenschaftsfelds.</returns>
        /// <exception cref="TaskMissingPropertyException">
        /// Wird ausgelöst, wenn der gewünschte Parameter in dem Dictionary der
        /// Task-Properties nicht vorhanden ist.
        /// </exception>
        [RefactorWhenComInteropIsRemoved("Die Methode und deren Ableitungen sind zu entfernen.")]
        protected object GetGenericParameter(string parametername)
        {
            try
            {
                // The indexer throws for an unknown name; the catch turns that into a
                // TaskMissingPropertyException naming the parameter and the concrete task type.
                return _propertiesDictionary[parametername].value;
            }
            catch
            {
                throw new TaskMissingPropertyException(Properties.Resources.TaskPropertyErrorInfoFormat(parametername, GetType().ToString()));
            }
        }

        /// <summary>
        /// Liefert den Wert des Eigenschaftsfeldes mit dem angegebenen Namen.
        /// </summary>
        /// <param name="parametername">Der Name des Eigenschaftsfeldes.
        /// </param>
        /// <param name="defaultValue">Der Defaultwert für den Fall, dass der Wert nicht vorhanden ist.
        /// </param>
        /// <returns>Wert des Eigenschaftsfeldes.</returns>
        /// <exception cref="TaskMissingPropertyException">
        /// Wird ausgelöst, wenn der gewünschte Parameter in dem Dictionary der
        /// Task-Properties nicht vorhanden ist.
        /// </exception>
        [RefactorWhenComInteropIsRemoved("Die Methode und deren Ableitungen sind zu entfernen.")]
        protected object GetGenericParameter(string parametername, object defaultValue)
        {
            // Checks first so a missing name yields the default instead of the exception from the
            // one-argument overload.
            if (_propertiesDictionary.ContainsKey(parametername))
                return GetGenericParameter(parametername);
            else
                return defaultValue;
        }

        /// <summary>
        /// Setzt den Wert des Eigenschaftsfeldes mit dem angegebenen Namen.
        /// </summary>
        /// <param name="parametername">Name des Eigenschaftsfelds.</param>
        /// <param name="value">Wert des Eigenschaftsfelds.</param>
        [RefactorWhenComInteropIsRemoved("Die Methode und deren Ableitungen sind zu entfernen.")]
        protected void SetGenericParameter(string parametername, object value)
        {
            // Stores empty strings for both interop fields; their getters then return an empty
            // string for this parameter.
            SetGenericParameter(parametername, value, string.Empty);
        }

        [RefactorWhenComInteropIsRemoved("Die Methode und deren Ableitungen sind zu entfernen.")]
        protected void SetGenericParameter(string parametername, object value, string comInteropWrapperTypename)
        {
            SetGenericParameter(parametername, value, comInteropWrapperTypename, string.Empty);
        }

        [RefactorWhenComInteropIsRemoved("Die Methode und deren Ableitungen sind zu entfernen.")]
        protected void SetGenericParameter(string parametername, object value, string comInteropWrapperTypename, string comInteropInteropAssemblyIdentifier)
        {
            try
            {

                // Removing before adding makes a repeated name replace the earlier value instead
                // of making Add throw on a duplicate key.
                if (_propertiesDictionary.ContainsKey(parametername))
                    _propertiesDictionary.Remove(parametername);

                // Exceptions from this add are swallowed by the empty catch, so a failed set
                // leaves no entry and raises no error.
                _propertiesDictionary.Add(parametername, new TaskPropertyItem(value, comInteropWrapperTypename, comInteropInteropAssemblyIdentifier));
            }
            catch // ctor kann eine Exception verpacken
            {
            }
        }

        /// <summary>
        /// Derived tasks copy their typed properties into the parameter dictionary here, for the
        /// interop side to read.
        /// </summary>
        [RefactorWhenComInteropIsRemoved("Die Methode und deren Ableitungen sind zu entfernen.")]
        protected abstract void PropertiesToGenericParameters();

        /// <summary>
        /// Derived tasks read the parameter dictionary back into their typed properties here, after
        /// the interop side has set values.
        /// </summary>
        [RefactorWhenComInteropIsRemoved("Die Methode und deren Ableitungen sind zu entfernen.")]
        protected abstract void GenericParametersToProperties();
        /// <summary>
        /// Task im Mandantenkontext ausführen.
        /// </summary>
        /// <returns>Flag ob die Ausführung erfolgreich war.</returns>
        protected abstract bool Run();
        /// <summary>
        /// Task zurücksetzen.
        /// </summary>
        /// <remarks>Ruft man den Task das nächste Mal auf, kann er dann mit denselben Werten weiter arbeiten!</remarks>
        protected abstract void Reset();

        #region properties

        /// <summary>
        /// Mandant den der Task verwendet.
        /// </summary>
        public Mandant Mandant { get { return _mandant; } }

        #endregion

        #region transaction management

        /// <summary>
        /// Transaktion einleiten.
        /// </summary>
        protected void BeginTransaction()
        {
            // The flag is set only after BeginTransaction returns, so a failed begin leaves
            // Execute with nothing to roll back.
            _mandant.MainDevice.GenericConnection.BeginTransaction();
            _insideTrans = true;
        }

        /// <summary>
        /// Transaktion zurück rollen.
        /// </summary>
        protected void RollbackTransaction()
        {
            // Also called by Execute for a transaction that is still open; the flag is cleared so
            // it is not rolled back twice.
            _mandant.MainDevice.GenericConnection.RollbackTransaction();
            _insideTrans = false;
        }

        /// <summary>
        /// Transaktion schließen.
        /// </summary>
        protected void CommitTransaction()
        {
            _mandant.MainDevice.GenericConnection.CommitTransaction();
            _insideTrans = false;
        }

        #endregion

        #region task event management

        /// <summary>
        /// A meter which notifies tasks read the percent rate of work a task achieved.
        /// </summary>
        public event EventHandler<TaskMeterInitEventArgs> MeterInit;
        /// <summary>
        /// A meter which notifies tasks read the percent rate of work a task achieved.
        /// </summary>
        public event EventHandler<TaskMeterUpdateEventArgs> MeterUpdate;
        /// <summary>
        /// A meter which notifies tasks read the percent rate of work a task achieved.
        /// </summary>
        public event EventHandler<EventArgs> MeterRemove;
        /// <summary>
        /// Sets a message explaining what the task is doing right now.
        /// </summary>
        public event EventHandler<TaskStatusSetEventArgs> StatusSet;
        /// <summary>
        /// Task is doing actually nothing, so i can be shut down or get a new job..
        /// </summary>
        public event EventHandler<TaskStatusIdleEventArgs> StatusIdle;
        /// <summary>
        /// Resets the status message explaining what the task is doing right now.
        /// </summary>
        public event EventHandler<EventArgs> StatusReset;
        /// <summary>
        /// Notifies tasks the log a new information.
        /// </summary>
        public event EventHandler<TaskMessageEventArgs> ShowMessage;
        /// <summary>
        /// Request a value from the calling instance.
        /// </summary>
        public event EventHandler<TaskGetValueEventArgs> GetValue;

        /// <summary>
        /// Requests an acoustic signal from the calling instance.
        /// </summary>
        public event EventHandler<EventArgs> DoBeep;

        /// <summary>
        /// Raises the meter-init event.
        /// </summary>
        /// <param name="sender">The object that raised the event.</param>
        /// <param name="e">The eventargs belonging to the event.</param>
        /// <remarks>The event handler may be 'null' -> no handling, no event</remarks>
        protected void RaiseMeterInit(object sender, TaskMeterInitEventArgs e)
        {
            // The flag is set even when no handler is attached, so Execute still raises
            // MeterRemove for a meter Run left open.
            if (MeterInit != null) MeterInit(sender, e);

            _insideMeter = true;
        }

        /// <summary>
        /// Raises the meter-remove event.
        /// </summary>
        /// <param name="sender">The object that raised the event.</param>
        /// <param name="e">The eventargs belonging to the event.</param>
        /// <remarks>The event handler may be 'null' -> no handling, no event</remarks>
        protected void RaiseMeterRemove(object sender, EventArgs e)
        {
            // Clearing the flag stops Execute from raising MeterRemove again after the task
            // removed the meter itself.
            if (MeterRemove != null) MeterRemove(sender, e);

            _insideMeter = false;
        }

        /// <summary>
        /// Raises the meter-update event.
        /// </summary>
        /// <param name="sender">The object that raised the event.</param>
        /// <param name="e">The eventargs belonging to the event.</param>
        /// <remarks>The event handler may be 'null' -> no handling, no event</remarks>
        protected void RaiseMeterUpdate(object sender, TaskMeterUpdateEventArgs e)
        {
            // Handlers may set Cancel on the args; the task only sees it if it kept a reference to
            // the args object.
            if (MeterUpdate != null) MeterUpdate(sender, e);
        }

        /// <summary>
        /// Raises the status-set event.
        /// </summary>
        /// <param name="sender">The object that raised the event.</param>
        /// <param name="e">The eventargs belonging to the event.</param>
        /// <remarks>The event handler may be 'null' -> no handling, no event</remarks>
        protected void RaiseStatusSet(object sender, TaskStatusSetEventArgs e)
        {
            if (StatusSet != null) StatusSet(sender, e);

            // Like the meter flag, it is set with or without a handler so Execute can reset a
            // status Run left open.
            _insideStatus = true;
        }

        /// <summary>
        /// Raises the status-reset event.
        /// </summary>
        /// <param name="sender">The object that raised the event.</param>
        /// <param name="e">The eventargs belonging to the event.</param>
        /// <remarks>The event handler may be 'null' -> no handling, no event</remarks>
        protected void RaiseStatusReset(object sender, EventArgs e)
        {
            if (StatusReset != null) StatusReset(sender, e);

            _insideStatus = false;
        }

        /// <summary>
        /// Raises the message event.
        /// </summary>
        /// <param name="sender">The object that raised the event.</param>
        /// <param name="e">The eventargs belonging to the event.</param>
        /// <remarks>The event handler may be 'null' -> no handling, no error</remarks>
        protected void RaiseMessage(object sender, TaskMessageEventArgs e)
        {
            // Handlers may write Answer into the args; the raising task reads it back from the
            // same object.
            if (ShowMessage != null) ShowMessage(sender, e);
        }

        /// <summary>
        /// Raises the idle event.
        /// </summary>
        /// <param name="sender">The object that raised the event.</param>
        /// <param name="e">The eventargs belonging to the event.</param>
        /// <remarks>The event handler may be 'null' -> no handling, no error</remarks>
        protected void RaiseStatusIdle(object sender, TaskStatusIdleEventArgs e)
        {
            if (StatusIdle != null) StatusIdle(sender, e);
        }

        /// <summary>
        /// Raises the getValue event.
        /// </summary>
        /// <param name="sender">The object that raised the event.</param>
        /// <param name="e">The eventargs belonging to the event.</param>
        /// <remarks>The event handler may be 'null' -> no handling, no error</remarks>
        protected void RaiseGetValue(object sender, TaskGetValueEventArgs e)
        {
            // The handler returns its result by writing Value and Cancel into the args object
            // passed in.
            if (GetValue != null) GetValue(sender, e);
        }

        /// <summary>
        /// Raises the doBeep event.
        /// </summary>
        /// <param name="sender">The object that raised the event.</param>
        /// <param name="e">The eventargs belonging to the event.</param>
        /// <remarks>The event handler may be 'null' -> no handling, no error</remarks>
        protected void RaiseDoBeep(object sender, EventArgs e)
        {
            if (DoBeep != null) DoBeep(sender, e);
        }

        #endregion

        #region ITaskInterop Member
        /// <summary>
        /// The ITaskInterop members only forward to the protected members, so interop callers get
        /// the same case-insensitive lookup and missing-name exception.
        /// </summary>
        object ITaskInterop.GetGenericParameter(string parametername, object defaultValue)
        {
            return GetGenericParameter(parametername, defaultValue);
        }

        object ITaskInterop.GetGenericParameter(string parametername)
        {
            return GetGenericParameter(parametername);
        }

        void ITaskInterop.SetGenericParameter(string parametername, object value)
        {
            SetGenericParameter(parametername, value);
        }

        void ITaskInterop.PropertiesToGenericParameters()
        {
            PropertiesToGenericParameters();
        }

        void ITaskInterop.GenericParametersToProperties()
        {
            GenericParametersToProperties();
        }

        string ITaskInterop.GetGenericParameterComWrapperTypename(string parametername)
        {
            return GetGenericParameterComWrapperTypename(parametername);
        }

        string ITaskInterop.GetGenericParameterComWrapperAssemblyIdentifier(string parametername)
        {
            return GetGenericParameterComWrapperAssemblyIdentifier(parametername);
        }

        [RefactorWhenComInteropIsRemoved("Die Methode und deren Ableitungen sind zu entfernen.")]
        private string GetGenericParameterComWrapperTypename(string parametername)
        {
            // An unknown name gives an empty string, the same value as a parameter stored without
            // a wrapper type name.
            if (_propertiesDictionary.ContainsKey(parametername))
                return _propertiesDictionary[parametername].comInteropInteropTypename;
            else
                return string.Empty;

        }
        #endregion

        [RefactorWhenComInteropIsRemoved("Die Methode und deren Ableitungen sind zu entfernen.")]
        private string GetGenericParameterComWrapperAssemblyIdentifier(string parametername)
        {
            // An unknown name gives an empty string here as well, not an exception.
            if (_propertiesDictionary.ContainsKey(parametername))
                return _propertiesDictionary[parametername].comInteropInteropAssemblyIdentifier;
            else
                return string.Empty;
        }
    }
}
