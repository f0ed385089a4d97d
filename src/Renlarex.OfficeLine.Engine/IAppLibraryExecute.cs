using System.Collections.Generic;
using Renlarex.Core.Data;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Schnittstelle der OfficeLine AppLibrary
    /// </summary>
    public interface IAppLibraryExecute
    {
        /// <summary>
        /// Ausführungsschnittstelle für Prüffunktionen voneiner CreateBeleg, CreateBelegFromVorgang und CreateTemplate Klasse.
        /// </summary>
        /// <param name="mandant">Das aktuelle Mandant Objekt.</param>
        /// <param name="functionName">Die Funktionszeichenketten bestehend aus MiddlewareSchluessel und Prüffunktion mit einem Unterstrich getrennt.</param>
        /// <param name="clientLink">Das aktuelle Databinding mit der Beleg-Instanz.</param>
        /// <param name="data">Der C#-gemappte Datencontainer der Vorgaben und Rückgabeparamter.</param>
        /// <param name="customParam">Benutzerdefinierte Übergabeparameter.</param>
        /// <returns></returns>
        string Entry(
        Mandant mandant,
        string functionName,
        object clientLink,
        ref DataContainer data,
        string customParam);

        /// <summary>
        /// Ausführungsschnittstelle für Prüffunktionen voneiner CreateBeleg, CreateBelegFromVorgang und CreateTemplate Klasse.
        /// </summary>
        /// <param name="mandant">Das aktuelle Mandant Objekt.</param>
        /// <param name="functionName">Die Funktionszeichenketten bestehend aus MiddlewareSchluessel und Prüffunktion mit einem Unterstrich getrennt.</param>
        /// <param name="clientLink">Das aktuelle Databinding mit der Beleg-Instanz.</param>
        /// <param name="data">Der C#-gemappte Datencontainer der Vorgaben und Rückgabeparamter.</param>
        /// <param name="customParam">Benutzerdefinierte Übergabeparameter.</param>
        /// <param name="transferContainer">Der Container in dem Daten dauerhaft gespeichert werden können.</param>
        /// <returns></returns>
        string Entry(Mandant mandant, string functionName, object clientLink, ref DataContainer data, string customParam, ref Dictionary<string, object> transferContainer);
    }
}
