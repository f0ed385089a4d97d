using System;
using System.ComponentModel;
using System.Globalization;

namespace Renlarex.Core.Repository
{
	/// <summary>
	/// Konvertierung des RepositoryItem Extensions.
	/// </summary>
	public class RepositoryItemExtensionTypeConverter : ExpandableObjectConverter
	{
		#region Implementierung der ExpandableObjectConverter-Methoden

		/// <summary>
		/// Konvertierung in einen anderen Datentyp.
		/// </summary>
		/// <param name="context">Typbeschreibung</param>
		/// <param name="culture">Kultur</param>
		/// <param name="value">Namenserweiterung</param>
		/// <param name="destinationType">Datentyp</param>
		/// <returns>Ergebnis im anderen Datentyp</returns>
		public override object ConvertTo(ITypeDescriptorContext context, CultureInfo culture, object value, Type destinationType)
		{
			// Only string conversion is special-cased; other targets go to the base converter.
			if (destinationType == typeof(string))
			{
				if (value == null)
				{
					// Null values show a fixed placeholder text.
					return "(Nicht definiert)";
				}
				var ext = value as IRepositoryItemExtension;
				if (ext != null) 
				{
					return ext.GetContentAsString();
				}
			}
			return base.ConvertTo(context, culture, value, destinationType);
		}

		#endregion
	}
}
