using System;
using System.Threading.Tasks;
using JetBrains.Annotations;
using Renlarex.Core.Expressions;
using Renlarex.Shared.RealTimeData.Common;

namespace Renlarex.Shared.ControlCenter.SDataClient
{
    /// <summary>
    /// Schnittstelle für Klassen zum Ausführen von DataReference-Objekten.
    /// </summary>
    public interface IDataReferenceHandler : IDisposable
    {
        /// <summary>
        /// Liefert oder legt die maximale Anzahl von asynchronen Tasks fest.
        /// </summary>
        int WorkerTasks { get; set; }

        /// <summary>
        /// Liefert die Daten zu einer Datenreferenz.
        /// </summary>
        /// <param name="dataReference">Datenreferenz</param>
        /// <param name="partContext">Diese Angabe benutzt der Reporting Services Data Provider für die Sicherheitskomponente.</param>
        /// <param name="expression">Filterbedingung.</param>
        /// <param name="ignoreCacheTimeout">If set to <c>true</c>, old entries in cache are ignored.</param>
        /// <returns>Daten</returns>
        [NotNull]
        RowSet GetData([NotNull] DataReference dataReference, [CanBeNull] string partContext, [CanBeNull] IExpression expression, bool ignoreCacheTimeout);

        /// <summary>
        /// Liefert die Daten zu einer Datenreferenz.
        /// </summary>
        /// <param name="dataReference">Datenreferenz</param>
        /// <param name="partContext">Diese Angabe benutzt der Reporting Services Data Provider für die Sicherheitskomponente.</param>
        /// <param name="expression">Filterbedingung.</param>
        /// <param name="forceUseCache">if set to <c>true</c> cache is used without update.</param>
        /// <returns>Daten</returns>
        [NotNull]
        Task<RowSet> GetDataAsync([NotNull] DataReference dataReference, [CanBeNull] string partContext, [CanBeNull] IExpression expression, bool forceUseCache);

        /// <summary>
        /// Loads the data into the cache to offer it to further requests.
        /// </summary>
        /// <param name="dataReference">Datenreferenz</param>
        /// <param name="partContext">Diese Angabe benutzt der Reporting Services Data Provider für die Sicherheitskomponente.</param>
        /// <param name="expression">Filterbedingung.</param>
        void Preload([NotNull] DataReference dataReference, [CanBeNull] string partContext, [CanBeNull] IExpression expression);

        /// <summary>
        /// Löscht den Inhalt des Dialog-Caches.
        /// </summary>
        void ClearDialogCache();
    }
}
