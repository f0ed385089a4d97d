/*
 * Wraps a target repository item so that it can appear as an item in its own right. Name, Guid and
 * Extension come from the target, while owner, comment, predecessor data and change time belong to
 * the wrapper. The Reference setter moves the PropertyChanged subscription to the new target, and
 * the target's Name and Guid changes are raised again as the wrapper's own. OnPropertyChanged
 * stamps the change time except for position and identity properties. ReadFrom and WriteTo map
 * these values to XML attributes, and Commands offers move and remove actions against the parent
 * collection.
 */
using Renlarex.Core.Commands;
using Renlarex.Core.ComponentModel;
using Renlarex.Core.Tools;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Xml;

namespace Renlarex.Core.Repository
{
	/// <summary>
	/// Abstrakte Klasse für Referenzen auf RepositoryItems.
	/// </summary>
	/// <typeparam name="T">Datentyp auf den referenziert werden kann.</typeparam>
	public abstract class RepositoryItemReference<T> : IRepositoryItem where T:class, IRepositoryItem
	{
		#region constructors

		/// <summary>
		/// Erzeugt eine Instanz der RepositoryItemReference-Klasse.
		/// </summary>
		protected RepositoryItemReference()
		{
			// A new reference starts with the "Hersteller" owner, no predecessor and a change time
			// that counts as unchanged.
			_owner = "Hersteller";
			_predecessorName = string.Empty;
			_predecessorGuid = Guid.Empty;
			_changeDateTime = RepositoryConstants.MinDate;
		}

		/// <summary>
		/// Erzeugt eine Instanz der RepositoryItemReference-Klasse.
		/// </summary>
		/// <param name="reference">Referenz auf ein anderes RepositoryItem.</param>
		protected RepositoryItemReference(T reference) : this()
		{
			// The target is subscribed here so that its Name and Guid changes reach the listeners
			// of this reference.
			_reference = reference;

			if (_reference != null)
			{
				_reference.PropertyChanged += ReferencePropertyChanged;
			}
		}

		#endregion

		#region variables
		private Dictionary<string, object> _definitionExtensionProperties;
		private T _reference;
		private string _owner;
		private string _comment;
		private string _predecessorName;
		private Guid _predecessorGuid;
		private DateTime _changeDateTime = RepositoryConstants.MinDate;
		#endregion

		#region properties

		#region abstract properties
		[Browsable(false)]
		public abstract XmlQualifiedName QualifiedName { get; }
		[Browsable(false)]
		public abstract String DisplayDescription { get; }
		#endregion



		/// <summary>
		/// Ermittelt bzw. setzt die Referenz auf ein anderes RepositoryItem.
		/// </summary>
		[Browsable(false)]
		public T Reference
		{
			get
			{
				return _reference;
			}
			set
			{
				// The old target is unsubscribed before the swap, so it stops forwarding changes
				// to this wrapper.
				T oldReference = _reference;

				if (_reference != null)
				{
					_reference.PropertyChanged -= ReferencePropertyChanged;
				}

				_reference = value;

				if (_reference != null)
				{
					_reference.PropertyChanged += ReferencePropertyChanged;
				}
				
				// Compares the previous target with the new one; a target with the same Guid or
				// name does not count as an edit.
				if (oldReference != null && value != null && (oldReference.Guid == value.Guid ||
					(!String.IsNullOrEmpty(oldReference.Name) && !String.IsNullOrEmpty(value.Name) && oldReference.Name == value.Name)))
				{
					// Example: swapping to a different object with the same Guid notifies
					// listeners but leaves ChangeDateTime as it was. A null on either side always
					// counts as an edit.
					OnPropertyChangedNoChangeDateTime("Reference");
				}
				else
				{
					OnPropertyChanged("Reference");
				}
			}
		}

		/// <summary>
		/// Both forwarded names are on OnPropertyChanged's exclusion list, so renaming the target
		/// never stamps this reference's change time.
		/// </summary>
		private void ReferencePropertyChanged(object sender, PropertyChangedEventArgs e)
		{
			if (e.PropertyName == "Name")
			{
				OnPropertyChanged("Name");
			}

			if (e.PropertyName == "Guid")
			{
				OnPropertyChanged("Guid");
			}
		}



		/// <summary>
		/// Created on first use with case-insensitive keys, so "Width" and "width" address the same
		/// entry.
		/// </summary>
		private Dictionary<String, Object> DefinitionExtensionProperties
		{
			get
			{
				if (_definitionExtensionProperties == null)
				{
					_definitionExtensionProperties = new Dictionary<string, object> (StringComparer.OrdinalIgnoreCase);
				}
				return _definitionExtensionProperties;
			}
		}

		/// <summary>
		/// Eine ExtensionProperty muss vorher innerhalb der UI-Schnittstelle (IRepositoryElementDataProvider) definiert sein.
		/// </summary>
		/// <param name="key"></param>
		/// <param name="value"></param>
		public void SetExtensionProperty(String key, Object value)
		{
			// Adds the entry, or overwrites it when the key already exists.
			DefinitionExtensionProperties[key] = value;
		}

		/// <summary>
		/// Returns null both for a missing key and for a key stored with a null value.
		/// </summary>
		public Object GetExtensionProperty(String key)
		{
			if (DefinitionExtensionProperties.ContainsKey(key))
			{
				return DefinitionExtensionProperties[key];
			}
			else
			{
				return null;
			}
		}

		public void ClearExtensionProperties()
		{
			DefinitionExtensionProperties.Clear();
		}

		public void RemoveExtensionProperty(String key)
		{
			if (DefinitionExtensionProperties.ContainsKey(key))
			{
				DefinitionExtensionProperties.Remove(key);
			}
		}





		#endregion

		#region IRepositoryItem implementation





		/// <summary>
		/// Renaming through the interface is refused, because the name belongs to the target and
		/// has to be changed there.
		/// </summary>
		String IRepositoryItem.Name
     	{
     		get
     		{
     			return _reference.Name;              
     		}
     		set
     		{
     			throw new NotSupportedException();
     		}
     	}

		/// <summary>
		/// Setting the Guid writes through to the target, so the target's own Guid changes.
		/// </summary>
		Guid IRepositoryItem.Guid
     	{
     		get
     		{
     			return _reference.Guid;
     		}
     		set
     		{
     			_reference.Guid = value;
     		}
     	}

		/// <summary>
		/// Pure pass-through: reading and writing both act on the target's extension.
		/// </summary>
		IRepositoryItemExtension IRepositoryItem.Extension 
		{
			get 
			{
				return _reference.Extension;
			}
			set 
			{
				_reference.Extension = value;
			}
		}




		/// <summary>
		/// Ermittelt bzw. setzt den Namen des Vorgängers.
		/// </summary>
		[Browsable(false)]
		public String PredecessorName
		{
			get
			{
				return _predecessorName;
			}
			// Raises PropertyChanged, but since OnPropertyChanged excludes this property, it never
			// moves the change time.
			set
			{
				if (_predecessorName != value)
				{
					_predecessorName = value;
					OnPropertyChanged("PredecessorName");
				}
			}
		}

		[Browsable(false)]
		public DateTime ChangeDateTime  
		{
			get { return _changeDateTime; }
			// Setting a new change time raises no notification.
			set 
			{
				if (_changeDateTime != value)
				{
					_changeDateTime = value;
				}
			}
		}

		/// <summary>
		/// Ermittelt bzw. setzt den Guid des Vorgängers.
		/// </summary>
		[Browsable(false)]
		public Guid PredecessorGuid
		{
			get
			{
				return _predecessorGuid;
			}
			set
			{
				if (_predecessorGuid != value)
				{
					_predecessorGuid = value;
					OnPropertyChanged("PredecessorGuid");
				}
			}
		}

		/// <summary>
		/// Ermittelt den Namen des Elements.
		/// </summary>

		[LocalizableCategory(typeof(RepositoryItemReference<>), "CategoryGenerally")]
		[LocalizableDisplayName(typeof(RepositoryItemReference<>), "DisplayNameName")]
		public String Name
		{
			// Requires a target. With Reference null, this getter throws NullReferenceException.
			get
			{
				return _reference.Name;
			}
		}

		/// <summary>
		/// Ermittelt bzw. setzt den Inhaber des Elements.
		/// </summary>

		[LocalizableCategory(typeof(RepositoryItemReference<>), "CategoryGenerally")]
		[LocalizableDisplayName(typeof(RepositoryItemReference<>), "DisplayNameOwner")]
		public String Owner
		{
			get
			{
				return _owner;
			}
			// A change of owner counts as an edit and stamps the change time through
			// OnPropertyChanged.
			set
			{
				if (_owner != value)
				{
					_owner = value;
					OnPropertyChanged("Owner");
				}
			}
		}

		/// <summary>
		///  Ermittelt den Guid des Elements.
		/// </summary>
		[Browsable(false)]
		public Guid Guid
		{
			get
			{
				return _reference.Guid;
			}
		}



		/// <summary>
		/// Ermittelt bzw. setzt einen Kommentar.
		/// </summary>
		[LocalizableCategory(typeof(RepositoryItemReference<>), "CategoryGenerally")]
		[LocalizableDisplayName(typeof(RepositoryItemReference<>), "DisplayNameComment")]
		public String Comment
		{
			get
			{
				return _comment;
			}
			set
			{
				if (_comment != value)
				{
					_comment = value;
					OnPropertyChanged("Comment");
				}
			}
		}

		List<IRepositoryElement> IRepositoryItem.Children
		{
			get
			{
				return Children;
			}
		}

		[Browsable(false)]
		IRepositoryElement IRepositoryElement.Parent { get; set; }

		/// <summary>
		/// A reference has no children by default; derived types may override this.
		/// </summary>
		[Browsable(false)]
		public virtual List<IRepositoryElement> Children
		{
			get { return null; }
		}

		/// <summary>
		/// Ermittelt den Anzeigenamen für das Element, das in der grafischen Benutzeroberfläche angezeigt wird.
		/// </summary>
		[Browsable(false)]
		public virtual String DisplayName
		{
			get
			{
				return _reference.Name;
			}
		}

		bool IRepositoryElement.IsCollection
		{
			get { return false; }
		}

		/// <summary>
		/// Runs no checks by default, so a reference adds no validation errors unless a derived
		/// type overrides this.
		/// </summary>
		public virtual void Validate(List<RepositoryValidationError> results)
		{
			
		}

		[Browsable(false)]
		public Boolean ReferenceIsResolved { get; set; }


		#endregion

		#region XML File operations

		/// <summary>
		/// Name and Guid are written into the target, so a target must be set before ReadFrom. The
		/// other values go straight to the fields, so reading raises no PropertyChanged and does
		/// not stamp the change time. A malformed Guid or Changed value throws FormatException, and
		/// unknown attributes return false.
		/// </summary>
		protected virtual Boolean ReadAttribute(XmlReader reader)
		{
			if (reader.Name == "Name")
			{
				this._reference.Name = reader.ReadContentAsString();
				return true;
			}
			if (reader.Name == "Guid")
			{
				this._reference.Guid = new Guid(reader.ReadContentAsString());
				return true;
			}
			if (reader.Name == "PredecessorName")
			{
				this._predecessorName = reader.ReadContentAsString();
				return true;
			}
			if (reader.Name == "PredecessorGuid")
			{
				this._predecessorGuid = new Guid(reader.ReadContentAsString());
				return true;
			}
			if (reader.Name == "Owner")
			{
				this._owner = reader.ReadContentAsString();
				return true;
			}
			if (reader.Name == "Comment")
			{
				this._comment = reader.ReadContentAsString();
				return true;
			}
            if (reader.Name == "Changed")
            {
                _changeDateTime = DateTime.ParseExact(reader.ReadContentAsString(), "yyyy-MM-dd HH:mm:ss", null);
                return true;
            }
			return false;
		}

		/// <summary>
		/// Name and Guid are always written, taken from the target. Changed is written only once
		/// the time differs from MinDate, in the same format that ReadAttribute parses.
		/// </summary>
		protected virtual void WriteAttributes(XmlWriter writer, String owner)
		{

			writer.WriteAttributeString("Name", this._reference.Name);
			writer.WriteAttributeString("Guid", this._reference.Guid.ToString());

			// Predecessor data is written only for its own, non-"Hersteller" owner; the comment
			// for its own owner, or for every item when no owner is given.
			if (!string.IsNullOrEmpty(Owner) && Owner != "Hersteller")
			{
				writer.WriteAttributeString("Owner", Owner);
			}
			if (!string.IsNullOrEmpty(Owner) && Owner != "Hersteller" && Owner == owner)
			{
				if (!string.IsNullOrEmpty(PredecessorName))
				{
					writer.WriteAttributeString("PredecessorName", PredecessorName);
				}
				if (PredecessorGuid != Guid.Empty)
				{
					writer.WriteAttributeString("PredecessorGuid", PredecessorGuid.ToString());
				}
			}
			if ((string.IsNullOrEmpty(owner) || Owner == owner) && !string.IsNullOrEmpty(Comment))
			{
				writer.WriteAttributeString("Comment", Comment);
			}
	
			if (ChangeDateTime != RepositoryConstants.MinDate)
			{
				writer.WriteAttributeString("Changed", ChangeDateTime.ToString("yyyy-MM-dd HH:mm:ss"));
			}			
		}

		#region Virtuelle Methoden
		public virtual void MergeProperties(IRepositoryItem item)
		{
		}

		/// <summary>
		/// Defaults to false, so by default only an owner match or owner items decide whether
		/// WriteTo writes this reference.
		/// </summary>
		public virtual bool HasModifiedProperties(string owner)
		{
			return false;
		}

		protected virtual Boolean ReadSubElement(XmlReader reader)
        {
            return false;
        }

		protected virtual void WriteSubElements(XmlWriter writer, String owner)
		{

		}
		#endregion

		public virtual void ReadFrom(XmlReader reader)
		{
			XmlHelper.ReadXml(reader, ReadAttribute, ReadSubElement);
		}

		public virtual void WriteTo(XmlWriter writer)
		{
			this.WriteTo(writer, null);
		}

		/// <summary>
		/// Skipped only when an owner is given, that owner differs from Owner, and there are
		/// neither modified properties nor owner items. Example: a reference with Owner
		/// "Hersteller", written for owner "X" with nothing else for "X", is skipped. With a null
		/// or empty owner, the reference is always written.
		/// </summary>
		public virtual void WriteTo(XmlWriter writer, String owner)
		{
			if (Owner != owner &&
				!String.IsNullOrEmpty(owner) &&
				!HasModifiedProperties(owner)
				&& !RepositoryOwnerHelper.HasOwnerItems(this, owner) )
			{			
				return;
			}

			XmlHelper.WriteStartElement(writer, this.QualifiedName);

			this.WriteAttributes(writer, owner);

			this.WriteSubElements(writer, owner);

			writer.WriteEndElement();
		}

		#endregion

		#region IRepositorUIElement implementation

		/// <summary>
		/// Delegates to the parent collection. The command that calls this is only offered when
		/// ParentCollection is non-null.
		/// </summary>
		private void RemoveFromParentCollection()
		{
			this.ParentCollection.Remove(this);
		}


		/// <summary>
		/// A non-empty string parameter naming a different owner blocks removal. Any other
		/// parameter allows it.
		/// </summary>
		private bool CanRemoveFromParentCollection(object Parameter)
		{
			if (Parameter != null && Parameter is String && !String.IsNullOrEmpty(Parameter.ToString()) && Parameter.ToString() != this.Owner)
			{
				return false;
			}

			return true;
		}

		/// <summary>
		/// Passes null to CanMoveUp, so the owner check is skipped and only the index bound
		/// applies.
		/// </summary>
		private void MoveUp()
		{
			int currentIndex = GetCurrentIndex();

			if (CanMoveUp(null))
			{
				this.ParentCollection.Move(currentIndex, (currentIndex - 1));
			}
		}

		/// <summary>
		/// Example: at index 0 the command is disabled, and an owner parameter that differs from
		/// Owner disables it at any index.
		/// </summary>
		private bool CanMoveUp(object Parameter)
		{
			if (Parameter != null && Parameter is String && !String.IsNullOrEmpty(Parameter.ToString()) && Parameter.ToString() != this.Owner)
			{
				return false;
			}

			return GetCurrentIndex() > 0;
		}

		private void MoveDown()
		{
			int currentIndex = GetCurrentIndex();

			if (CanMoveDown(null))
			{
				this.ParentCollection.Move(currentIndex, (currentIndex + 1));
			}
		}

		/// <summary>
		/// The last valid index is Count() - 1; for example, with three items the item at index 2
		/// cannot move down.
		/// </summary>
		private bool CanMoveDown(object Parameter)
		{
			if (Parameter != null && Parameter is String && !String.IsNullOrEmpty(Parameter.ToString()) && Parameter.ToString() != this.Owner)
			{
				return false;
			}

			return GetCurrentIndex() < this.ParentCollection.Count() - 1;
		}

		/// <summary>
		/// Assumes a parent collection. Without one, ParentCollection is null and the call throws.
		/// </summary>
		private int GetCurrentIndex()
		{
			return this.ParentCollection.IndexOf(this);
		}

		/// <summary>
		/// Null when the parent is missing or is not an IRepositoryItemCollection.
		/// </summary>
		private IRepositoryItemCollection ParentCollection
		{
			get { return ((IRepositoryElement)this).Parent as IRepositoryItemCollection; }
		}

        /// <summary>
        /// Built fresh on each read. The move commands appear only when the parent allows moving
        /// items, and the remove command appears whenever the parent is a collection.
        /// </summary>
        [Browsable(false)]
		public virtual BaseCommandCollection Commands
		{
			get
			{
				BaseCommandCollection commands = new BaseCommandCollection();
				IRepositoryItemCollection parentCollection = this.ParentCollection;
				if (parentCollection != null && parentCollection.IsCollection)
				{
					if (parentCollection.CanMoveItems)
					{
						commands.Add(new DelegatingCommand("Nach oben", obj => this.MoveUp(), obj => this.CanMoveUp(obj)));
						commands.Add(new DelegatingCommand("Nach unten", obj => this.MoveDown(), obj => this.CanMoveDown(obj)));
					}
					commands.Add(new DelegatingCommand("Entfernen", obj => this.RemoveFromParentCollection(), obj => this.CanRemoveFromParentCollection(obj)));
				}
				return commands;
			}
		}




		#endregion

		/// <summary>
		/// Wird ausgelöst, wenn sich ein Eigenschaftswert geändert hat.
		/// </summary>
		public event PropertyChangedEventHandler PropertyChanged;

		/// <summary>
		/// Methode, die bei einem PropertyChange Event aufgerufen wird.
		/// </summary>
		/// <param name="propertyName">Name der Eigenschaft.</param>
		protected void OnPropertyChanged(String propertyName)
		{

			// Position, identity and IsPrimaryKey changes are excluded from stamping. Any other
			// property, such as Owner or Comment, sets ChangeDateTime to now before listeners are
			// notified.
			if (propertyName != "ChangeDateTime" &&
				propertyName != "PredecessorName" &&
				propertyName != "PredecessorGuid" &&
				propertyName != "IsPrimaryKey" &&
				propertyName != "Name" &&
				propertyName != "Guid")
			{
				ChangeDateTime = DateTime.Now;
			}



			if (PropertyChanged != null)
			{
				PropertyChanged.Invoke(this, new PropertyChangedEventArgs(propertyName));
			}
		}

		/// <summary>
		/// Notifies listeners without touching ChangeDateTime. The Reference setter uses it when
		/// the new target keeps the same identity.
		/// </summary>
		protected void OnPropertyChangedNoChangeDateTime(string propertyName)
		{
			if (PropertyChanged != null)
			{
				PropertyChanged.Invoke(this, new PropertyChangedEventArgs(propertyName));
			}
		}

	}
}
