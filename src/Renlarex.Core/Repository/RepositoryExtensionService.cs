using System;
using System.Collections.Generic;

namespace Renlarex.Core.Repository
{
	/// <summary>
	/// Zentraler Dienst für das Erkennen und Erzeugen von Erweiterungen definierter Datentypen.
	/// </summary>
	public class RepositoryExtensionService
	{
		#region Private Felder

		/// <summary>
		/// Speichert die verfügbaren Erweiterungen in der Form 'Datentypen für die Erweiterungen' -> 'Typ der Erweiterung'.
		/// </summary>
		private readonly Dictionary<Type, Type> _registeredExtensions = new Dictionary<Type, Type>();

		#endregion

		#region Registrieren der Erweiterungen

		/// <summary>
		/// registriert die aktuellen Erweiterungen für den angegebenen Elementtyp.
		/// </summary>
		/// <param name="extendedType">Basis-Typ.</param>
		/// <param name="extensionType">Typ der zu registrierenden Erweiterung.</param>
		public void RegisterExtension(Type extendedType, Type extensionType)
		{
			// A later registration for the same type replaces the earlier one.
			_registeredExtensions[extendedType] = extensionType;
		}
		#endregion

		#region 'Fabrik-Funktionen'

		/// <summary>
		/// Erzeugt ein RepositoryItemExtension-Objekt für die angegebenen Basisklasse.
		/// </summary>
		/// <param name="extendedType">Basistyp.</param>
		/// <returns>erzeugte Extension-Objekt.</returns>
		public IRepositoryItemExtension CreateExtension(Type extendedType)
		{
			// Testen, ob wir wissen, wie man das Objekt erzeugt
			if (!_registeredExtensions.ContainsKey(extendedType))
			{
				// Types without a registration get no extension, so callers must handle null.
				return null;
			}

			// The extension type needs a public parameterless constructor, or this throws.
			return (IRepositoryItemExtension)Activator.CreateInstance(_registeredExtensions[extendedType]);
		}

		#endregion

		/// <summary>
		/// Gibt den Anzeige-Text für die Repository-Extension an (z.B. ProconVersion).
		/// </summary>
		/// <value>Der Anzeige-Text für die Repository-Extension.</value>
		public string ExtensionDisplayName { get; set; }
	}
}
