using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml;

namespace Renlarex.Core.Repository
{
    /// <summary>
    /// Daten- und Verwaltungsklasse für einen oder mehrere Datenbausteine.
    /// </summary>
    public class RepositoryModel
    {
        #region constructors

        /// <summary>
        /// Erzeugt eine Instanz der RepositoryModel Klasse.
        /// </summary>
        public RepositoryModel()
        {
        }

        /// <summary>
        /// Erzeugt eine Instanz der RepositoryModel Klasse.
        /// </summary>
        /// <param name="modules">Liste mit <see cref="RepositoryModule"/>en, die bereits vorhanden sind.</param>
        public RepositoryModel(IEnumerable<RepositoryModule> modules)
        {
        	// Add receives the whole sequence as one argument; which overload that resolves to
        	// depends on RepositoryModuleCollection.
        	_modules.Add(modules);
        }
        #endregion

        #region variables
        private readonly RepositoryModuleCollection _modules = new RepositoryModuleCollection();
        private List<RepositoryValidationError> _errors = new List<RepositoryValidationError>();

		#endregion

		#region properties

        /// <summary>
        /// Ermittelt die Bausteine, die dem Datenmodell zugeordnet sind.
        /// </summary>
        public RepositoryModuleCollection Modules
        {
            get
            {
                return _modules;
            }
        }

		#endregion

		#region methods

		/// <summary>
		/// Lädt eine Datei in einen der bekannten RepositoryModule und liefert dieses zurück.
		/// </summary>
		/// <param name="filename">Name der Datei.</param>
		/// <exception cref="ArgumentNullException">Wird ausgelöst, wenn der Parameter "filename" gleich null oder leer ist.</exception>
		/// <exception cref="NotSupportedException">Wird ausgelöst, wenn die Datei keines der bekanannten RepositoryModules beschreibt.</exception>
		public IRepositoryModule LoadAndResolve(String filename)
		{
            if (String.IsNullOrEmpty(filename))
            {
                // An empty name also throws ArgumentNullException, not ArgumentException.
                throw new ArgumentNullException("filename");
            }

            IRepositoryModule module = GetMatchingModule(filename);

            if (module == null)
            {
                throw new NotSupportedException("Kein passendes Modul vorhanden!");
            }

            // The module is loaded with full resolution; the same module instance is returned, not
            // a new one.
            module.LoadAndResolve(filename, ResolveType.Full);

			return module;
		}

        /// <summary>
        /// Speichert alle Module zurück in die Quelle oder einem anderem Ziel.
        /// </summary>
        /// <param name="owner">Inhaber für den Export</param>
		public void Save(String owner)
		{
			foreach (RepositoryModule module in this.Modules)
			{
				module.Save(owner);
			}
		}
        
        #endregion

        #region private methods

        /// <summary>
        /// Sucht anhand des Inhalts der angegebenen Datei das passende Repository-Modul.
        /// </summary>
        /// <param name="filename">Dateiname, der eingelesen wird.</param>
        /// <returns>Das Repository-Modul, das vom Inhalt her passend ist.</returns>
        private IRepositoryModule GetMatchingModule(String filename)
        {
            // Comments, processing instructions and whitespace are skipped so MoveToContent lands
            // on the root element.
            XmlReader reader = XmlReader.Create(filename, new XmlReaderSettings { IgnoreComments = true, IgnoreProcessingInstructions = true, IgnoreWhitespace = true });
            try
            {
                // An empty file gives no module, and LoadAndResolve then throws
                // NotSupportedException.
                if (!reader.Read())
                {
                    return null;
                }

                reader.MoveToContent();

                // The first module that accepts the root element's name and namespace wins, so
                // module order decides ties.
                return this._modules.FirstOrDefault(item => item.CanHandle(reader.Name, reader.NamespaceURI));
            }
            finally
            {
                // Closed in finally so the file is released even when CanHandle throws.
                reader.Close();
            }
        }

		#endregion
	}
}
