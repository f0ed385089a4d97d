/*
 * Holds one entity's field values in a case-insensitive dictionary and tracks edits against their
 * earlier values. Loading goes through Fill, which records nothing, while the indexer setter
 * stores each field's previous value in a second map, so IsChanged, FieldIsChanged, AcceptChanges
 * and RejectChanges all work off that map. BeginEdit, CancelEdit and EndEdit add a one-level
 * snapshot of both maps and the state. PropertyChanged is raised only by the indexer setter. Named
 * child objects are kept in a lazily created third dictionary that is never tracked.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;

using Renlarex.Core.Tools;

namespace Renlarex.OfficeLine.Data.Entities
{
	[Serializable]
	public class EntityDataContainer : IEntityDataContainer
	{
		public EntityDataContainer()
		{
			_container = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
			_original = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
			State = EntityDataState.New;
		}

		/// <summary>
		/// The clone gets only the current values: its original-value map and children are empty
		/// and its state is New, so it reports no changes.
		/// </summary>
		public IEntityDataContainer Clone()
		{
			EntityDataContainer clone = new EntityDataContainer();
			CopyDictionary(_container, clone._container);
			return clone;
		}

		/// <summary>
		/// Created on first access, so containers that never use children don't allocate this
		/// dictionary.
		/// </summary>
		private Dictionary<string, object> ChildrenContainer
		{
			get
			{
				if (_children == null)
				{
					_children = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
				}
				return _children;
			}
		}

		public IEnumerable<string> FieldNames
		{
			get
			{
				return _container.Keys;
			}
		}

		public IEnumerable<object> Children
		{
			get
			{
				return ChildrenContainer.Values;
			}
		}

		public object GetChild(string name)
		{
			if (ChildrenContainer.ContainsKey(name))
			{
				return ChildrenContainer[name];
			}
			return null;
		}

		/// <summary>
		/// A name already present keeps its first child; a later AddChild with the same name is
		/// ignored without error.
		/// </summary>
		public void AddChild(string name, object child)
		{
			if (!ChildrenContainer.ContainsKey(name))
			{
				ChildrenContainer.Add(name, child);
			}
		}

		public bool ContainsField(string name)
		{
			return _container.ContainsKey(name);
		}

		public object this[string name]
		{
			get
			{
				object value;
				// A missing field reads as null, the same as a field stored with a null value; use
				// ContainsField to tell them apart.
				return _container.TryGetValue(name, out value) ? value : null;
			}
			set
			{

				// The field already has a recorded original, so the earlier value stays as
				// recorded and is not overwritten by each further assignment.
				if (_original.ContainsKey(name))
				{
					// When the very original object is assigned back, the entry is dropped, so the
					// field no longer counts as changed.
					if (_original[name] == value)
					{
						_original.Remove(name);
					}

					if (!Object.Equals(_container[name], value))
					{
						OnNotifyPropertyChanged(name);
					}

					_container[name] = value;
					return;
				}

				if (_container.ContainsKey(name))
				{
					if (!object.Equals(_container[name], value))
					{
						// First real change to a loaded field: the old value is kept so
						// RejectChanges can restore it; assigning an equal value records nothing
						// and raises no event.
						_original.Add(name, _container[name]);
						_container[name] = value;
						OnNotifyPropertyChanged(name);
					}
				}
				else
				{
					// A field that never existed gets the NoValue marker as its original, which
					// tells RejectChanges to remove the field instead of restoring a value.
					_original.Add(name, NoValue.Value);
					_container.Add(name, value);
					OnNotifyPropertyChanged(name);
				}
			}
		}

		/// <summary>
		/// Sets a value without touching the original map or raising PropertyChanged; adapters use
		/// it to load data so freshly read items don't look changed.
		/// </summary>
		public void Fill(string name, object value)
		{
			if (!_container.ContainsKey(name))
			{
				_container.Add(name, value);
			}
			else
			{
				_container[name] = value;
			}
		}

		public void Fill(string[] names, object[] values)
		{
			// The arrays are paired by index; values must be at least as long as names.
			for (int i = 0; i < names.Length; i++)
			{
				Fill(names[i], values[i]);
			}
		}

		public bool FieldIsChanged(string name)
		{
			return _original.ContainsKey(name) && _container[name] != _original[name];
		}

		public EntityDataState State
		{
			get
			{
				return _state;
			}
			set
			{
				_state = value;
			}
		}

		public bool IsChanged
		{
			get
			{
				return _original.Count > 0;
			}
		}

		public void AcceptChanges()
		{
			_original.Clear();
		}

		/// <summary>
		/// Restores each recorded original and removes fields that were added, then clears the map;
		/// no PropertyChanged is raised for the restored fields.
		/// </summary>
		public void RejectChanges()
		{
			foreach (var item in _original)
			{				
				if (item.Value == NoValue.Value)
				{
					if (_container.ContainsKey(item.Key))
					{	
						_container.Remove(item.Key);
					}
				}
				else
				{
					_container[item.Key] = item.Value;	
				}				
			}
			_original.Clear();
		}

		public void BeginEdit()
		{
			// Nested BeginEdit calls are ignored, so only the state at the first call can be
			// restored.
			if (!_inEdit)
			{
				if (_containerCopy == null)
				{
					_containerCopy = new Dictionary<string, object>(_container);
				}
				else
				{
					// The copy dictionaries are reused after the first edit; CancelEdit and
					// EndEdit empty them, so this copy fills an empty dictionary.
					CopyDictionary(_container, _containerCopy);
				}

				if (_originalCopy == null)
				{
					_originalCopy = new Dictionary<string, object>(_original);
				}
				else
				{
					CopyDictionary(_original, _originalCopy);
				}

				_stateCopy = State;

				_inEdit = true;
			}
		}

		public void CancelEdit()
		{
			if (_inEdit)
			{
				// Clearing first means fields added during the edit disappear rather than
				// surviving the restore.
				_container.Clear();
				CopyDictionary(_containerCopy, _container);
				_containerCopy.Clear();

				_original.Clear();
				CopyDictionary(_originalCopy, _original);
				_originalCopy.Clear();

				State = _stateCopy;

				_inEdit = false;
			}
		}

		public void EndEdit()
		{
			if (_inEdit)
			{
				_containerCopy.Clear();
				_originalCopy.Clear();

				_inEdit = false;
			}
		}

		private static void CopyDictionary(Dictionary<string, object> source, Dictionary<string, object> destination)
		{
			foreach (var item in source)
			{
				destination[item.Key] = item.Value;
			}
		}

		/// <summary>
		/// The event is excluded from serialization so subscribers are not serialized along with
		/// the data.
		/// </summary>
		[field: NonSerialized]
		public event PropertyChangedEventHandler PropertyChanged;

		protected void OnNotifyPropertyChanged(string info)
		{
			if (PropertyChanged != null && _notifyOnChange)
			{
				PropertyChanged(this, new PropertyChangedEventArgs(info));
			}
		}

		private bool _notifyOnChange = true;
		private EntityDataState _state;
		private Dictionary<string, object> _container;
		private Dictionary<string, object> _original;
		private Dictionary<string, object> _children;
		private bool _inEdit;
		private EntityDataState _stateCopy;
		private Dictionary<string, object> _containerCopy;
		private Dictionary<string, object> _originalCopy;
	}
}
