using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing.Design;
using System.Linq;
using System.Xml;
using Renlarex.Core.ComponentModel;
using Renlarex.Core.Commands;
using Renlarex.Core.Properties;
using Renlarex.Core.Tools;

namespace Renlarex.Core.Repository
{
	/// <summary>
	/// Basisklasse für alle RepositoryItem-Implementierungen.
	/// </summary>
	[Renlarex.Core.ComponentModel.LocalizableDisplayName(typeof(RepositoryItem), "DisplayNameName")]
	[DefaultProperty("Name")]
	public abstract class RepositoryItem : IRepositoryItem
	{
		#region Felder

		private readonly List<IRepositoryElement> _children = new List<IRepositoryElement>();
		private Dictionary<string, object> _definitionExtensionProperties;
		private IRepositoryElement _parent;
		private string _name;
		private string _owner;
		private string _comment;
		private DateTime _changeDateTime = RepositoryConstants.MinDate;
		private Guid _guid;
		private string _predecessorName;
		private Guid _predecessorGuid;
		#endregion
		#region Constructor/Destructor

		/// <summary>
		/// Initializes a new instance of the RepositoryItem class.
		/// </summary>
		protected RepositoryItem()
		{
			// Erweiterung Initialisieren.
			Extension = RepositoryServiceLocator.GetService<RepositoryExtensionService>().CreateExtension(GetType());
			// Subscribing forwards extension changes as changes of this item, which also bumps its
			// change date.
			if (Extension != null)
			{
				Extension.ExtendedElement = this;
				Extension.PropertyChanged += Extension_PropertyChanged;
			}

			_guid = Guid.NewGuid();
			// New items default to this owner; WriteAttributes omits it, so a file without an
			// Owner attribute reads back the same default.
			_owner = "Hersteller";
			_predecessorName = String.Empty;
			_predecessorGuid = Guid.Empty;
			// MinDate marks "never changed"; such items are written without a Changed attribute.
			_changeDateTime = RepositoryConstants.MinDate;
		}

		private void Extension_PropertyChanged(object sender, PropertyChangedEventArgs e)
		{
			OnPropertyChanged(e.PropertyName);
		}

		#endregion
		#region Standard-Eigenschaften

		/// <summary>
		/// Zugriff auf den Namen dieses Repository-Items.
		/// </summary>
		[Renlarex.Core.ComponentModel.LocalizableCategory(typeof(RepositoryItem), "CategoryGenerally")]
		public string Name
		{
			get
			{
				return _name;
			}

			set
			{
				if (_name != value)
				{
					_name = value;
					OnPropertyChanged("Name");
				}
			}
		}

		/// <summary>
		/// Zugriff auf den Angezeigten Name dieses Repository-Items (z.B. wenn Name in Extension gespeichert ist).
		/// </summary>
		[Browsable(false)]
		public virtual string DisplayName
		{
			get
			{
				return Name;
			}
		}

		/// <summary>
		/// Gibt eine kurze Beschreibung des Elements an.
		/// </summary>
		[Browsable(false)]
		public abstract string DisplayDescription
		{
			get;
		}

		/// <summary>
		/// Zugriff auf den Besitzer (owner) dieses Repository-Items.
		/// </summary>
		[Renlarex.Core.ComponentModel.LocalizableCategory(typeof(RepositoryItem), "CategoryGenerally")]
		[Renlarex.Core.ComponentModel.LocalizableDisplayName(typeof(RepositoryItem), "DisplayNameOwner")]
		public string Owner
		{
			get
			{
				return _owner;
			}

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
		/// Zugriff auf den Kommentar.
		/// </summary>
		[Renlarex.Core.ComponentModel.LocalizableCategory(typeof(RepositoryItem), "CategoryGenerally")]
		[Renlarex.Core.ComponentModel.LocalizableDisplayName(typeof(RepositoryItem), "DisplayNameComment")]
		[Editor(typeof(MultilineStringEditor), typeof(UITypeEditor))]
		public string Comment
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

		/// <summary>
		/// Gets or sets the PredecessorName.
		/// </summary>
		/// <value>
		/// Der PredecessorName.
		/// </value>
		[Browsable(false)]
		public string PredecessorName
		{
			get
			{
				return _predecessorName;
			}
			set
			{
				if (_predecessorName != value)
				{
					_predecessorName = value;
					OnPropertyChanged("PredecessorName");
				}
			}
		}

		/// <summary>
		/// Gets or sets the PredecessorGuid.
		/// </summary>
		/// <value>
		/// Der PredecessorGuid.
		/// </value>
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
		/// Gets or sets the Guid.
		/// </summary>
		/// <value>
		/// Der Guid.
		/// </value>
		[Browsable(false)]
		public Guid Guid
		{
			get
			{
				return _guid;
			}
			set
			{
				if (_guid != value)
				{
					_guid = value;
					OnPropertyChanged("Guid");
				}
			}
		}

		/// <summary>
		/// letztes Änderungsdatum des Items.
		/// </summary>
		[Browsable(false)]
		public DateTime ChangeDateTime
		{
			get
			{
				if (Extension == null)
				{
					return _changeDateTime;
				}

				// Reports the later of the item's own date and the extension's date.
				return (_changeDateTime > Extension.ChangeDateTime) ? _changeDateTime : Extension.ChangeDateTime;
			}
			set
			{
				if (_changeDateTime != value)
				{
					_changeDateTime = value;
				}
			}
		}

		#endregion
		#region Kind-Elemente and Eltern-Element

		/// <summary>
		/// Liste mit allen RepositoryItems.
		/// </summary>
		[Browsable(false)]
		public List<IRepositoryElement> Children
		{
			get
			{
				return _children;
			}
		}

		/// <summary>
		/// Zugriff auf das Parent-Element.
		/// </summary>
		[Browsable(false)]
		public virtual IRepositoryElement Parent
		{
			get
			{
				return _parent;
			}
			set
			{
				_parent = value;
				if (_children != null)
				{
					foreach (IRepositoryElement child in _children)
					{
						// Reassigning each child's Parent to itself lets an overriding setter
						// rerun its propagation down the tree.
						child.Parent = child.Parent;
					}
				}
			}
		}

		bool IRepositoryElement.IsCollection
		{
			get { return false; }
		}

		#endregion

		#region Extension-Eigenschaften

		/// <summary>
		/// Gets or sets the Extension.
		/// </summary>
		/// <value>
		/// Die Extension.
		/// </value>
		[TypeConverter(typeof(RepositoryItemExtensionTypeConverter))]
		[Renlarex.Core.ComponentModel.LocalizableDisplayName(typeof(RepositoryItem), "DisplayNameExtension")]
		[Renlarex.Core.ComponentModel.LocalizableDescription(typeof(RepositoryItem), "DescriptionExtensionOwner")]
		[RepositoryItemExtensionDisplay]
		[Renlarex.Core.ComponentModel.LocalizableCategory(typeof(RepositoryItem), "CategoryEnhancement")]
		public IRepositoryItemExtension Extension
		{
			get; set;
		}

		#endregion

		#region Validieren, ReadFrom, WriteTo

		/// <summary>
		/// Überprüft das Item auf Fehler.
		/// </summary>
		/// <param name="results">Listen mit den Fehlern.</param>
		public virtual void Validate(List<RepositoryValidationError> results)
		{
		}

		/// <summary>
		/// Kopiert die Werte des aktuellen Items in ein anderes.
		/// </summary>
		/// <param name="target">Ziel-Item.</param>
		protected void CloneValues(RepositoryItem target)
		{
			target.Name = Name;
			target.Owner = Owner;
			target.Comment = Comment;

			if (target.Extension != null)
			{
				target.Extension.ReadFrom(Extension);
			}
		}

		#endregion
		#region DefinitionExtensionProperties Eigenschaften

		/// <summary>
		/// Enthält angehefte Eigenschaften, die nicht gespeichert werden
		/// </summary>
		private Dictionary<string, object> DefinitionExtensionProperties
		{
			get
			{
				if (_definitionExtensionProperties == null)
				{
					// Keys are case-insensitive; the dictionary is created only on first use and
					// is not written to XML.
					_definitionExtensionProperties = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
				}

				return _definitionExtensionProperties;
			}
		}

		/// <summary>
		/// Hängt Eigenschaften an das Definition-Extension Element an.
		/// </summary>
		/// <param name="key">Name der Eigenschaft (nicht case sensitive)</param>
		/// <param name="value"> der Wert der Eigenschaft.</param>
		public void SetExtensionProperty(string key, object value)
		{
			DefinitionExtensionProperties[key] = value;
		}

		/// <summary>
		/// Holt angehängte Eigenschaften aus dem Definition-Extension Element.
		/// </summary>
		/// <param name="key">Name der Eigenschaft (nicht case sensitive)</param>
		/// <returns> der Wert der Eigenschaft.</returns>
		public object GetExtensionProperty(string key)
		{
			if (DefinitionExtensionProperties.ContainsKey(key))
			{
				return DefinitionExtensionProperties[key];
			}

			return null;
		}

		/// <summary>
		/// Löscht alle angehefe Eigenschaften.
		/// </summary>
		public void ClearExtensionProperties()
		{
			DefinitionExtensionProperties.Clear();
		}

		/// <summary>
		/// Löscht eine angehefe Eigenschaft.
		/// </summary>
		/// <param name="key">Name der Eigenschaft.</param>
		public void RemoveExtensionProperty(string key)
		{
			if (DefinitionExtensionProperties.ContainsKey(key))
			{
				DefinitionExtensionProperties.Remove(key);
			}
		}

		#endregion

		/// <summary>
		/// Liest die angegebene Eigenschaft ein.
		/// </summary>
		/// <param name="reader">aus dieser XML-Datei lesen.</param>
		/// <returns>true falls gelesen, anderenfalls false</returns>
		protected virtual bool ReadAttribute(XmlReader reader)
		{
			if (reader.Name == "Name")
			{
				// Assigns fields directly so reading raises no PropertyChanged and does not bump
				// the change date.
				_name = reader.ReadContentAsString();
				return true;
			}

			if (reader.Name == "Owner")
			{
				_owner = reader.ReadContentAsString();
				return true;
			}

			if (reader.Name == "Comment")
			{
				_comment = reader.ReadContentAsString();
				return true;
			}

			if (reader.Name == "Guid")
			{
				// A malformed Guid string throws a FormatException.
				_guid = new Guid(reader.ReadContentAsString());
				return true;
			}

			if (reader.Name == "PredecessorName")
			{
				_predecessorName = reader.ReadContentAsString();
				return true;
			}

			if (reader.Name == "PredecessorGuid")
			{
				_predecessorGuid = new Guid(reader.ReadContentAsString());
				return true;
			}

			if (reader.Name == "Changed")
			{
				// Must match the format used in WriteAttributes; any other format throws a
				// FormatException.
				_changeDateTime = DateTime.ParseExact(reader.ReadContentAsString(), "yyyy-MM-dd HH:mm:ss", null);
				return true;
			}

			// Attributes unknown to the item are offered to the extension; false means neither
			// side read it.
			return (Extension != null) ? Extension.ReadAttribute(reader) : false;
		}

		/// <summary>
		/// Schreibt alle Eigenschaften in die XML-Datei.
		/// </summary>
		/// <param name="writer">XML-Datei.</param>
		/// <param name="owner">wenn angegeben, wird nur dieser owner gespeichert.</param>
		protected virtual void WriteAttributes(XmlWriter writer, string owner)
		{
			writer.WriteAttributeString("Name", Name);
			writer.WriteAttributeString("Guid", Guid.ToString());

			// The default owner is never written, which keeps files small and relies on the
			// constructor default when reading.
			if (!string.IsNullOrEmpty(Owner) && Owner != "Hersteller")
			{
				writer.WriteAttributeString("Owner", Owner);
			}

			// Predecessor data is written only for non-default owners when saving for that owner,
			// since the merge uses it to place added items.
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

			// Without an owner every item keeps its comment; otherwise only that owner's items do.
			if (string.IsNullOrEmpty(owner) || Owner == owner)
			{
				if (!string.IsNullOrEmpty(Comment))
				{
					writer.WriteAttributeString("Comment", Comment);
				}
			}

			if (ChangeDateTime != RepositoryConstants.MinDate)
			{
				// Example: 2:05:09 PM on the 3rd of March 2021 is written as "2021-03-03
				// 14:05:09", seconds only, so precision below a second is lost.
				writer.WriteAttributeString("Changed", ChangeDateTime.ToString("yyyy-MM-dd HH:mm:ss"));
			}

			// Attribute der Erweiterung schreiben
			if (Extension != null)
			{
				Extension.WriteAttributes(writer, owner);
			}
		}

		/// <summary>
		/// liest ein Sub-Element ein.
		/// </summary>
		/// <param name="reader">XML-Datei.</param>
		/// <returns>true, falls gelesen, anderenfalls false.</returns>
		protected virtual bool ReadSubElement(XmlReader reader)
		{
			return false;
		}

		/// <summary>
		/// schreibt alle Sub-Elemente.
		/// </summary>
		/// <param name="writer">XML-Datei.</param>
		/// <param name="owner">wenn angegeben, wird nur dieser owner gespeichert.</param>
		protected virtual void WriteSubElements(XmlWriter writer, string owner)
		{
		}

		/// <summary>
		/// Liest die Informationen aus der XML-Datei ein.
		/// </summary>
		/// <param name="reader">XML-Datei.</param>
		public virtual void ReadFrom(XmlReader reader)
		{
			XmlHelper.ReadXml(reader, ReadAttribute, ReadSubElement);
		}

		/// <summary>
		/// Merged diese Properties in Ziel-Item.
		/// </summary>
		/// <param name="item">Ziel-Item.</param>
		public virtual void MergeProperties(IRepositoryItem item)
		{
			if (Extension != null && item.Extension != null)
			{
				Extension.MergeProperties(item.Extension);
			}
		}

		/// <summary>
		/// Gibt an, ob das Element bzw. Kindelemente durch den Owner modifiziert wurden.
		/// </summary>
		/// <param name="owner">Owner.</param>
		/// <returns>true, falls zutreffend.</returns>
		public virtual bool HasModifiedProperties(string owner)
		{
			if (Extension != null)
			{
				return Extension.HasModifiedProperties(owner);
			}

			return false;
		}

		/// <summary>
		/// Schreibt alle Daten in die XML-Datei.
		/// </summary>
		/// <param name="writer">XML-Datei.</param>
		public virtual void WriteTo(XmlWriter writer)
		{
			WriteTo(writer, null);
		}

		/// <summary>
		/// Schreibt die Daten in Abhängigkeit des Owners in die XML-Datei.
		/// </summary>
		/// <param name="writer">XML-Datei.</param>
		/// <param name="owner">wenn angegeben, wird nur dieser owner gespeichert.</param>
		public virtual void WriteTo(XmlWriter writer, string owner)
		{
			// Prüfung auf Owner
			if (Owner != owner && !string.IsNullOrEmpty(owner) && !HasModifiedProperties(owner) && !RepositoryOwnerHelper.HasOwnerItems(this, owner))
			{
				return;
			}

			XmlHelper.WriteStartElement(writer, QualifiedName);

			// Attribute schreiben
			WriteAttributes(writer, owner);

			// Sub-Elemente schreiben
			WriteSubElements(writer, owner);

			writer.WriteEndElement();
		}

		/// <summary>
		/// Der XmlQualifiedName.
		/// </summary>
		/// <value>Der XmlQualifiedName.</value>
		[Browsable(false)]
		public abstract XmlQualifiedName QualifiedName
		{
			get;
		}
		#region INotifyPropertyChanged Members

		/// <summary>
		/// Zugriff auf den PropertyChanged-Event.
		/// Der Event wird bei änderung eines Attributes gefeuert.
		/// </summary>
		public event PropertyChangedEventHandler PropertyChanged;

		/// <summary>
		/// Löst das PropertyChanged Event aus.
		/// </summary>
		/// <param name="propertyName">Name der Eigenschaft.</param>
		protected void OnPropertyChanged(string propertyName)
		{
			// Ordering and key-flag changes do not count as edits, so they leave the change date
			// alone.
			if (propertyName != "ChangeDateTime" &&
				propertyName != "PredecessorName" &&
				propertyName != "PredecessorGuid" &&
				propertyName != "IsPrimaryKey" &&
				propertyName != "IsConversionPrimaryKey")
			{
				// Any other change stamps local time, which WriteAttributes then persists.
				ChangeDateTime = DateTime.Now;
			}

			if (PropertyChanged != null)
			{
				PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
			}
		}
		#endregion

		#region Commands

		private void RemoveFromParentCollection()
		{
			ParentCollection.Remove(this);
		}

		private bool CanRemoveFromParentCollection(object Parameter)
		{
			// nicht löschen sofern Datensatz nur vom Hersteller bearbeitet wird.
			if (Parameter != null && Parameter is String && !String.IsNullOrEmpty(Parameter.ToString()) && Parameter.ToString() != Owner)
			{
				return false;
			}

			return true;
		}

		private void MoveUp()
		{
			int currentIndex = GetCurrentIndex();

			// Passing null skips the owner check, so only the position limit applies here.
			if (CanMoveUp(null))
			{
				ParentCollection.Move(currentIndex, currentIndex - 1);
			}
		}

		private bool CanMoveUp(object Parameter)
		{
			// nicht verschieben sofern Datensatz nur vom Hersteller bearbeitet wird.
			if (Parameter != null && Parameter is String && !String.IsNullOrEmpty(Parameter.ToString()) && Parameter.ToString() != Owner)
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
				ParentCollection.Move(currentIndex, currentIndex + 1);
			}
		}

		private bool CanMoveDown(object Parameter)
		{
			// nicht verschieben sofern Datensatz nur vom Hersteller bearbeitet wird.
			if (Parameter != null && Parameter is String && !String.IsNullOrEmpty(Parameter.ToString()) && Parameter.ToString() != Owner)
			{
				return false;
			}

			// Fails on the last position; with no parent collection this throws.
			return GetCurrentIndex() < (ParentCollection.Count() - 1);
		}

		private int GetCurrentIndex()
		{
			return ParentCollection.IndexOf(this);
		}

		/// <summary>
		/// Gibt die IRepositoryItemCollection-Collection zurück, die dieses Item enthält.
		/// </summary>
		private IRepositoryItemCollection ParentCollection
		{
			get
			{
				// Null when the parent is not a collection; the commands are then not offered.
				return Parent as IRepositoryItemCollection;
			}
		}

		/// <summary>
		/// Gibt Zugriff auf die verfügbaren Commands.
		/// </summary>
		[Browsable(false)]
		public virtual BaseCommandCollection Commands
		{
			get
			{
				BaseCommandCollection commands = new BaseCommandCollection();
				if (ParentCollection != null)
				{
					if (ParentCollection.IsCollection)
					{
						// Moving is only offered where the collection allows it; deleting is
						// always offered inside a collection.
						if (ParentCollection.CanMoveItems)
						{
							commands.Add(new DelegatingCommand(Properties.Resources.RepositoryCommandMoveUp, (obj) => MoveUp(), (obj) => CanMoveUp(obj)));
							commands.Add(new DelegatingCommand(Properties.Resources.RepositoryCommandMoveDown, (obj) => MoveDown(), (obj) => CanMoveDown(obj)));
						}

						commands.Add(new DelegatingCommand(Properties.Resources.RepositoryCommandDelete, (obj) => RemoveFromParentCollection(), (obj) => CanRemoveFromParentCollection(obj)));
					}
				}

				return commands;
			}
		}
		#endregion
	}
}
