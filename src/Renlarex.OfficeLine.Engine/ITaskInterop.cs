using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Schnittstelle des Jobrun-Objekts für den Export von Vorgaben und Ergebnissen
    /// </summary>
    [RefactorWhenComInteropIsRemoved("Die Schnittstelle ist zu entfernen.")]
    public interface ITaskInterop
    {
        /// <summary>
        /// Named generic parameters, with an overload that takes a default value.
        /// </summary>
        object GetGenericParameter(string parametername, object defaultValue);
        object GetGenericParameter(string parametername);
        /// <summary>
        /// Returns the type name and assembly of the COM wrapper for a parameter.
        /// </summary>
        string GetGenericParameterComWrapperTypename(string parametername);
        string GetGenericParameterComWrapperAssemblyIdentifier(string parametername);
        void SetGenericParameter(string parametername, object value);
        /// <summary>
        /// Properties and generic parameters are synchronized explicitly in either direction.
        /// </summary>
        void PropertiesToGenericParameters();  // schreibt die Objekteigenschaften in die genericParameters
        void GenericParametersToProperties();  // schreibt die genericParameters in die Objekteigenschaften
    }
}
