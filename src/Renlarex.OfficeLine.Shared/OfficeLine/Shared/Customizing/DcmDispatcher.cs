/*
 * Runs the customization definitions registered for a hook point. ExecuteList asks the shared
 * manager for the context's list and invokes each definition, either a COM object through its
 * entry method or a .NET type through IDcmCallback.Entry. Resolved types and created objects are
 * cached in dictionaries for the lifetime of the single static instance; Reset and Reload affect
 * only the manager's lists, not these caches. An exception while iterating is rethrown wrapped
 * with the definition and list names.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Reflection;
using Renlarex.OfficeLine.Shared.Properties;
using JetBrains.Annotations;

// ReSharper disable once CheckNamespace
namespace Renlarex.OfficeLine.Shared.Customizing
{
    /// <summary>
    /// Verantwortung: Behandeln des Zugriffs auf die Dynamische-Customization
    /// </summary>
    public class DcmDispatcher
    {
        /// <summary>
        /// Created once; its constructor loads the definition file lazily.
        /// </summary>
        public static readonly DcmDispatcher Instance = new DcmDispatcher();

        /// <summary>
        /// Without the interop arguments, COM definitions are skipped.
        /// </summary>
        public bool ExecuteList(IDcmContext context)
        {
            return (ExecuteGeneral(context, null, null));
        }

        [RefactorWhenComInteropIsRemoved("Die Methode ist zu entfernen.")]
        public bool ExecuteList(IDcmContext context, object ccwMandant, object ccwParameterBag)
        {
            return (ExecuteGeneral(context, ccwMandant, ccwParameterBag));
        }

        /// <summary>
        /// Clears the cached lists only; cached types and objects remain.
        /// </summary>
        public void Reset()
        {
            _dcmDefinitionManager.Reset();
        }

        /// <summary>
        /// Rereads the file lazily; LoadFile clears the cached lists first.
        /// </summary>
        public void Reload()
        {
            _dcmDefinitionManager.LoadFile(true);
        }

        [RefactorWhenComInteropIsRemoved("Die Parameter 'ccwMandant' und 'ccwParameterBag' sind zu entfernen.")]
        private bool ExecuteGeneral(IDcmContext context, object ccwMandant, object ccwParameterBag)
        {
            // Tracks the definition being run for the error message. It stays empty if the list
            // lookup itself fails.
            var currentDefinitionName = string.Empty;

            try
            {
                // Definitions run in the order the list enumerates them. Every path that does not
                // throw returns true.
                foreach (var dcmDefinition in _dcmDefinitionManager[context.Listname])
                {
                    currentDefinitionName = dcmDefinition.Name;

                    Type type;

                    // LibraryModel values other than these two match no case, so such a definition
                    // is skipped.
                    switch (dcmDefinition.LibraryModel)
                    {
                        case DcmDefinition.LibraryModelTyp.Com:

                            // Immer noch die alten Classology-Funktionen verwenden, damit Legacy-DLLs noch laufen.
                            if (ccwMandant != null)
                            {
                                // A type or object that cannot be obtained ends the whole dispatch
                                // with true, so the remaining definitions in the list do not run.
                                if (!TryGetComType(dcmDefinition, out type)) return (true);

                                object dcmObject;
                                if (!TryGetObject(dcmDefinition, type, out dcmObject)) return (true);

                                object[] ccwParameter = {ccwMandant, ccwParameterBag};
                                // Calls IOLDCM_Entry by name, ignoring case, with the mandant and
                                // parameter bag in that order.
                                type.InvokeMember("IOLDCM_Entry", BindingFlags.IgnoreCase | BindingFlags.InvokeMethod, null, dcmObject, ccwParameter, CultureInfo.InvariantCulture);
                            }

                            break;

                        case DcmDefinition.LibraryModelTyp.DotNet:
                            // As in the COM branch, a failed lookup ends the loop for the rest of
                            // the list.
                            if (!TryGetDotNetType(dcmDefinition, out type)) return (true);

                            object dcmDotNetObject;
                            if (!TryGetObject(dcmDefinition, type, out dcmDotNetObject)) return (true);
                            // A type that does not implement IDcmCallback fails this cast, and the
                            // failure is reported as DcmDispatcherExecuteException.
                            var dcmCallback = (IDcmCallback)dcmDotNetObject;
                            dcmCallback.Entry(context);

                            break;
                    }
                }
            }
            catch (Exception exception)
            {
                // Anything thrown by lookup, activation or a definition's entry point ends up
                // here.
                throw new DcmDispatcherExecuteException(Properties.Resources.DcmCallErrorInfoFormat(currentDefinitionName, context.Listname), exception);
            }

            return (true);
        }

        private bool TryGetComType(DcmDefinition dcmDefinition, out Type type)
        {
            type = null;

            try
            {
                // Types are cached per ProgID, which is held in TypeName.
                if (_dcmComTypes.ContainsKey(dcmDefinition.TypeName))
                {
                    type = _dcmComTypes[dcmDefinition.TypeName];
                }
                else
                {
                    type = Type.GetTypeFromProgID(dcmDefinition.TypeName);
                    _dcmComTypes.Add(dcmDefinition.TypeName, type);
                }
            }
            catch
            {
                return (false);
            }

            return (true);
        }

        private bool TryGetDotNetType(DcmDefinition dcmDefinition, out Type type)
        {
            type = null;

            try
            {
                // The key is the two strings concatenated; for example, assembly "A" and type
                // "N.T" give "AN.T".
                var key = dcmDefinition.AssemblyIdentifier + dcmDefinition.TypeName;

                if (_dcmDotNetTypes.ContainsKey(key))
                {
                    type = _dcmDotNetTypes[key];
                }
                else
                {
                    // If loading the assembly or GetType throws (the true argument makes a missing
                    // type throw), nothing is cached, so the next call tries again.
                    var assembly = AssemblyLoader.LoadAssembly(dcmDefinition.AssemblyIdentifier, dcmDefinition.CheckVersion);
                    type = assembly.GetType(dcmDefinition.TypeName, true);
                    _dcmDotNetTypes.Add(key, type);
                }
            }
            catch
            {
                return (false);
            }

            return (true);
        }

        private bool TryGetObject(DcmDefinition dcmDefinition, Type type, out object dcmObject)
        {
            dcmObject = null;

            try
            {
                // Objects are cached by definition name. Each name therefore gets one instance,
                // shared by every list and kept after Reset or Reload.
                if (_dcmObjects.ContainsKey(dcmDefinition.Name))
                {
                    dcmObject = _dcmObjects[dcmDefinition.Name];
                }
                else
                {
                    // The type needs a public parameterless constructor. A null or non-creatable
                    // type throws here and yields false.
                    dcmObject = Activator.CreateInstance(type);
                    _dcmObjects.Add(dcmDefinition.Name, dcmObject);
                }
            }
            catch
            {
                return (false);
            }

            return (true);
        }

        #region Implementatio

        private DcmDispatcher()
        {
            _dcmObjects = new Dictionary<string, object>();
            _dcmComTypes = new Dictionary<string, Type>();
            _dcmDotNetTypes = new Dictionary<string, Type>();
            _dcmDefinitionManager = new DcmDefinitionManager();
            // Lazy loading reads the file here, but each list is parsed on its first ExecuteList.
            _dcmDefinitionManager.LoadFile(true);
        }

        #endregion

        private readonly Dictionary<string, Type> _dcmComTypes;
        private readonly Dictionary<string, Type> _dcmDotNetTypes;
        private readonly Dictionary<string, object> _dcmObjects;

        private readonly DcmDefinitionManager _dcmDefinitionManager;
    }
}
