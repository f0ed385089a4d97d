/*
 * Declares a keyed container of named field values with a state and per-field change checks, which
 * can hold named child elements and be nested itself.
 */
using System.Collections.Generic;

namespace Renlarex.Core.Data
{
	public interface IDataContainer : IDataContainerElement
	{
		string KeyValue { get; set; }

		object this[string name] { get; set; }

		bool ContainsField(string name);

		void Fill(string name, object value);

		/// <summary>
		/// This overload takes parallel arrays, where names[i] pairs with values[i].
		/// </summary>
		void Fill(string[] names, object[] values);

		DataContainerState State { get; set; }

		IEnumerable<string> FieldNames { get; }

		bool FieldIsChanged(string name);

		/// <summary>
		/// Children are typed as IDataContainerElement, so a child may itself be an IDataContainer.
		/// </summary>
		IDataContainerElement GetChild(string name);

		bool RemoveChild(string name);

		IEnumerable<IDataContainerElement> Children { get; }
	}
}
