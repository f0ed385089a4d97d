using System.Collections.Generic;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities
{
	/// <summary>
	/// The field values of an entity item with their change tracking and the related child
	/// entities; see <see cref="EntityDataContainer"/>.
	/// </summary>
	public interface IEntityDataContainer : INotifyPropertyChanged
	{
		object this[string name] { get; set; }
		IEnumerable<string> FieldNames { get; }
		IEnumerable<object> Children { get; }
		EntityDataState State { get; set; }
		bool IsChanged { get; }

		object GetChild(string name);
		void AddChild(string name, object child);
		bool ContainsField(string name);
		void Fill(string name, object value);
		void Fill(string[] names, object[] values);
		bool FieldIsChanged(string name);
		void AcceptChanges();
		void RejectChanges();
		void BeginEdit();
		void CancelEdit();
		void EndEdit();
		IEntityDataContainer Clone();
	}
}
