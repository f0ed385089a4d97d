/*
 * Stores registry-style keys and values in an XML file. Each key path becomes nested elements
 * below a root node, and each value is an add element with name, value and type attributes. The
 * public overloads normalise the key into a lowercase, XML-safe path through FormatKey and pass it
 * to virtual Do* methods, which a subclass can override to control file access. Changes only touch
 * the in-memory XmlDocument and set a dirty flag; Save writes the file when that flag or the force
 * argument is set. Load reads the file and looks up the root node again, which every lookup starts
 * from.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Xml;
using Renlarex.Core.Tools;
using Renlarex.Core.Settings;
using Renlarex.OfficeLine.Shared.Properties;

namespace Renlarex.Settings.OfficeLine
{
    public class XmlRegistryAdapter : IRegistryAccess
    {
        #region Constants and Enums
        private const string valueTagName = "add";
        private const string valueTagAttributeName = "name";
        private const string valueTagAttributeValue = "value";
        private const string valueTagAttributeType = "type";
        private const string regDefault = "(Standard)";
        #endregion

        #region Fields
        /// <summary>
        /// In-memory copy of the config file; all reads and writes work on it until Save.
        /// </summary>
        private readonly XmlDocument _internalXmlDoc;
        /// <summary>
        /// Start node for every key path; it must be looked up again after each load, because
        /// loading replaces the document's nodes.
        /// </summary>
        private XmlNode _internalXmlRootNode;
        private readonly string _configFilePath;
        private readonly string _rootNodeName;
        /// <summary>
        /// Lowercased alias prefix that FormatKey strips from incoming keys, so a key written with
        /// the alias and one written without it address the same node.
        /// </summary>
        private readonly string _rootNodeAlias;
        /// <summary>
        /// Set by any change to the document and cleared after a successful write, so unchanged
        /// settings are not rewritten.
        /// </summary>
        private bool _isDirty;
        #endregion

        #region Public methodes
        /// <summary>
        /// The root name is only encoded, not lowercased, so it must match the element name
        /// exactly. The file is read here, so a missing or malformed file already throws from the
        /// constructor.
        /// </summary>
        public XmlRegistryAdapter(string configFilePath, string rootNodeName, string rootNodeAlias)
        {
            _rootNodeName = EncodeKey(rootNodeName);
            _rootNodeAlias = FormatKey(rootNodeAlias);
            _configFilePath = configFilePath;
            _internalXmlDoc = new XmlDocument();

            Load();
        }
        #endregion

        #region Call overloads

        #region Query overloads
        public object QueryValue(string subkey, string value, object defaultValue, string key)
        {
            return DoQueryValue(subkey, value, defaultValue, key);
        }

        public object QueryValue(string subkey, string value, object defaultValue)
        {
            return DoQueryValue(subkey, value, defaultValue, null);
        }

        public string QueryValueString(string subkey, string value, string defaultValue, string key)
        {
            return DoQueryString(subkey, value, defaultValue, key);
        }

        public string QueryValueString(string subkey, string value, string defaultValue)
        {
            return DoQueryString(subkey, value, defaultValue, null);
        }

        public int QueryValueInt32(string subkey, string value, int defaultValue, string key)
        {
            return DoQueryInt32(subkey, value, defaultValue, key);
        }

        public int QueryValueInt32(string subkey, string value, int defaultValue)
        {
            return DoQueryInt32(subkey, value, defaultValue, null);
        }
        #endregion

        #region Update overloads

        public void SetValue(string subkey, string value, string data, string key)
        {
            string completedKey = FormatKey(key, subkey);

            // A key and subkey that both format to empty make the call do nothing.
            if (string.IsNullOrEmpty(completedKey))
            {
                return;
            }

            HandleValue(ref value);
            DoSetValue(completedKey, value, data);
        }

        public void SetValue(string subkey, string value, string data)
        {
            SetValue(subkey, value, data, null);
        }

        public void SetValue(string subkey, string value, int data, string key)
        {
            string completedKey = FormatKey(key, subkey);

            if (string.IsNullOrEmpty(completedKey))
            {
                return;
            }

            HandleValue(ref value);
            DoSetValue(completedKey, value, data);
        }

        public void SetValue(string subkey, string value, int data)
        {
            SetValue(subkey, value, data, null);
        }

        #endregion

        #region Delete overloads

        public void DeleteValue(string subkey, string value, string key)
        {
            string completedKey = FormatKey(key, subkey);

            if (string.IsNullOrEmpty(completedKey))
            {
                return;
            }

            DoDeleteValue(completedKey, value);
        }

        public void DeleteValue(string subkey, string value)
        {
            DeleteValue(subkey, value, null);
        }

        public void DeleteKey(string subkey, string key)
        {
            string completedKey = FormatKey(key, subkey);

            if (string.IsNullOrEmpty(completedKey))
            {
                return;
            }

            DoDeleteKey(completedKey);
        }

        public void DeleteKey(string subkey)
        {
            DeleteKey(subkey, null);
        }

        #endregion

        #region Enum overloads
        public string[] EnumValue(string subkey,string key)
        {
            return DoEnumValue(subkey,key);
        }

        public string[] EnumValue(string subkey)
        {
            return DoEnumValue(subkey, null);
        }

        public string[] EnumKey(string subkey, string key)
        {
            return DoEnumKey(subkey, key);
        }

        public string[] EnumKey(string subkey)
        {
            return DoEnumKey(subkey, null);
        }

        #endregion

        #endregion

        #region protected methodes

        #region Propertyies
        /// <summary>
        /// With no root name, the document element itself is the root; otherwise the result is the
        /// first matching child of it, or null when there is none.
        /// </summary>
        private XmlNode RootNode
        {
            get
            {
                if (string.IsNullOrEmpty(_rootNodeName))
                {
                    return _internalXmlDoc.DocumentElement;
                }
                return _internalXmlDoc.DocumentElement.SelectSingleNode(_rootNodeName);
            }
        }        
        #endregion

        protected void Load()
        {
            DoLoad(_internalXmlDoc, _configFilePath);
            //XmlDom kann nicht so einfach restored werden, darum der Defaultfall immer wenn XmlDom geladen wird, wird OfficeLine Node gesucht:
            _internalXmlRootNode = RootNode;
        }

        protected virtual void DoLoad(XmlDocument xmlDoc, string configFilePath)
        {
            xmlDoc.Load(configFilePath);
        }

        public bool Save()
        {
            return Save(false);
        }

        /// <summary>
        /// Returns false without touching the file when nothing changed and no force is given, and
        /// true after a write. An XmlException while saving is wrapped in SettingsAccessException;
        /// other exceptions pass through unchanged.
        /// </summary>
        public bool Save(bool forceSave)
        {
            const bool saved = false;
            if (!(_isDirty || forceSave))
            {
                return saved;
            }
            try
            {
                DoSave(_internalXmlDoc, _configFilePath);
                _isDirty = false;
            }
            catch (XmlException ex)
            {
                throw new SettingsAccessException(Resources.SettingsConfigFileSaveExceptionMessageFormat(_configFilePath), ex);
            }
            return true;
        }

        protected virtual void DoSave(XmlDocument xmlDoc, string configFilePath)
        {
            xmlDoc.Save(configFilePath);
        }

        /// <summary>
        /// Walks the slash-separated path from the root and creates each missing element, then
        /// returns the innermost one; for "a/b/" the slashes are trimmed and
        /// &lt;a&gt;&lt;b/&gt;&lt;/a&gt; is ensured. The key must not be empty after trimming.
        /// </summary>
        private XmlNode GetOrCreateNode(string key)
        {
            //Key kann mit einem / anfangen oder enden, löschen wir das
            key = key.Trim(new[] { '/' });

            string[] keys = key.Split(new[] { '/' });
            XmlNode searchRootNode = _internalXmlRootNode;

            foreach (string xmlKey in keys)
            {
                // When several siblings share the name, only the first one is used.
                XmlNode xmlNode = searchRootNode.SelectSingleNode(xmlKey);

                if (xmlNode == null || xmlNode is XmlComment)
                {
                    xmlNode = searchRootNode.AppendChild(_internalXmlDoc.CreateElement(xmlKey));
                }
                searchRootNode = xmlNode;
            }

            return searchRootNode;
        }

        /// <summary>
        /// Looks for the add element whose name attribute equals value, either directly under
        /// parent or under the relative key path; returns null when there is no such element.
        /// </summary>
        private static XmlElement GetValueNode(XmlNode parent, string key, string value)
        {
            XmlNode result;
            if (string.IsNullOrEmpty(key))
            {
                result = parent.SelectSingleNode(valueTagName + "[@name = '" + value + "']");
            }
            else
            {
                result = parent.SelectSingleNode(key + "/" + valueTagName + "[@name = '" + value + "']");                
            }

            if (result == null)
            {
                return null;
            }
            if (result is XmlComment)
            {
                return null;
            }
            return (XmlElement)result;
        }

        /// <summary>
        /// Null and the regDefault name both become the empty name, so they read and write the same
        /// value entry.
        /// </summary>
        private static void HandleValue(ref string value)
        {
            if (value == null)
            {
                value = string.Empty;
                return;
            }
            if (value == regDefault)
            {
                value = string.Empty;
            }
        }

        /// <summary>
        /// Returns the stored text, or an Int32 when the entry's type attribute is "int"; a missing
        /// entry gives defaultValue. An empty key and subkey look at the values directly under the
        /// root.
        /// </summary>
        protected virtual object DoQueryValue(string subkey, string value, object defaultValue, string key)
        {
            HandleValue(ref value);
            XmlElement valueNode = GetValueNode(_internalXmlRootNode, FormatKey(key, subkey), value);
      
            if (valueNode != null)
            {
                object data = valueNode.GetAttribute(valueTagAttributeValue);

                if (valueNode.GetAttribute(valueTagAttributeType) == "int")
                {
                    data = ConversionHelper.ToInt32(data);
                }

                return data;
            }

            return defaultValue;
        }

        /// <summary>
        /// Joins key and subkey into one path. For example, with alias "root", key "Root\Settings"
        /// and subkey "Db", the key becomes "root/settings", the alias is cut off to leave
        /// "settings", and the result is "settings/db". A key that is empty, or is only the alias,
        /// yields the formatted subkey alone.
        /// </summary>
        protected string FormatKey(string key, string subkey) 
        {
            string formatSubkey = FormatKey(subkey);

            if (string.IsNullOrEmpty(key))
            {
                return formatSubkey;
            }
            string formatKey = FormatKey(key);
            //Falls die gegebene Key den ApplicationName des Alias enthällt, müssen wir den ApllName aus den Key löschen 
            if (formatKey.StartsWith(_rootNodeAlias, StringComparison.Ordinal))
            {
                formatKey = formatKey.Substring(_rootNodeAlias.Length);
                //trim wir den ersten / führenden / weg zb /HKEY_LOCAL_MACHIEN/Software wird HKEY_LOCAL_MACHIEN/Software
                formatKey = formatKey.TrimStart(new[] { '/' });
            }
            return string.IsNullOrEmpty(formatKey) ? formatSubkey : (formatKey + "/" + formatSubkey).ToLowerInvariant();
        }

        /// <summary>
        /// Turns a registry-style key into an element path: backslashes become slashes, each
        /// segment is made a valid XML name, trailing slashes are dropped and the result is
        /// lowercased; "Software\My App\" becomes "software/my_x0020_app".
        /// </summary>
        private static string FormatKey(string key)
        {
            if (string.IsNullOrEmpty(key))
            {
                return string.Empty;
            }
            return EncodeKey(key.Replace('\\', '/')).TrimEnd(new[] { '/' }).ToLowerInvariant();
        }

        protected virtual string DoQueryString(string subkey, string value, string defaultValue, string key)
        {
            HandleValue(ref value);
            XmlElement valueNode = GetValueNode(_internalXmlRootNode, FormatKey(key, subkey), value);
            if (valueNode != null)
            {
                return valueNode.GetAttribute(valueTagAttributeValue);
            }
            return defaultValue;
        }

        /// <summary>
        /// Converts the value attribute to Int32 whatever the type attribute says.
        /// </summary>
        protected virtual int DoQueryInt32(string subkey, string value, int defaultValue, string key)
        {
            HandleValue(ref value);
            XmlElement valueNode = GetValueNode(_internalXmlRootNode, FormatKey(key, subkey), value);
            if (valueNode != null)
            {
                return ConversionHelper.ToInt32(valueNode.GetAttribute(valueTagAttributeValue));
            }

            return defaultValue;
        }

        /// <summary>
        /// Removes the first node that matches the key path, with its whole subtree; the change
        /// stays in memory until Save.
        /// </summary>
        protected virtual void DoDeleteKey(string completedKey)
        {
            XmlNode node = _internalXmlRootNode.SelectSingleNode(completedKey);
            if (node != null)
            {
                node.ParentNode.RemoveChild(node);
                _isDirty = true;
            }
        }

        protected virtual void DoDeleteValue(string completedKey, string value)
        {
            XmlElement node = GetValueNode(_internalXmlRootNode, completedKey, value);
            if (node != null)
            {
                node.ParentNode.RemoveChild(node);
                _isDirty = true;
            }
        }

        /// <summary>
        /// An existing entry only gets its value text replaced, so its type attribute keeps
        /// whatever it was first written with. The dirty flag is set only when the text actually
        /// changes.
        /// </summary>
        protected virtual void DoSetValue(string completedKey, string value, object data)
        {
            XmlNode parent = GetOrCreateNode(completedKey);

            if (parent == null)
            {
                throw new SettingsAccessException(Resources.ConfigurationRegistryAccessErrorFormat("Konfiguration",completedKey+"/"+value));
            }

            string strValue = ConversionHelper.ToString(data);
            XmlElement xmlNode = GetValueNode(parent, null, value);

            if (xmlNode == null)
            {
                // Neue Daten anlegen
                xmlNode = (XmlElement)parent.AppendChild(_internalXmlDoc.CreateElement(valueTagName));

                XmlAttribute nameAttr = _internalXmlDoc.CreateAttribute(valueTagAttributeName);
                nameAttr.Value = value;
                xmlNode.Attributes.Append(nameAttr);

                XmlAttribute strAttr = _internalXmlDoc.CreateAttribute(valueTagAttributeValue);
                strAttr.Value = strValue;
                xmlNode.Attributes.Append(strAttr);

                XmlAttribute typeAttr = _internalXmlDoc.CreateAttribute(valueTagAttributeType);
                // int data is tagged "int" so that DoQueryValue hands it back as a number.
                typeAttr.Value = (data is int) ? "int" : "string";
                xmlNode.Attributes.Append(typeAttr);
                _isDirty = true;
            }
            else
            {
                XmlAttribute valueAttr = xmlNode.GetAttributeNode(valueTagAttributeValue);
                if (valueAttr.Value != strValue)
                {
                    valueAttr.Value = strValue;
                    _isDirty = true;
                }
            }
        }

        /// <summary>
        /// With no subkey, the key argument is ignored and the values directly under the root are
        /// listed; a key path without values gives an empty array.
        /// </summary>
        protected virtual string[] DoEnumValue(string subkey, string key)
        {
            string[] result = null;

            XmlNodeList enumNodes;
            if (string.IsNullOrEmpty(subkey))
            {
                enumNodes = _internalXmlRootNode.SelectNodes(valueTagName);
            }
            else
            {
                enumNodes = _internalXmlRootNode.SelectNodes(FormatKey(key, subkey) + "/" + valueTagName);
            }

            if (enumNodes != null)
            {
                result = new string[enumNodes.Count];
                // The array is sized to all matches, so a comment node would leave a null slot.
                for (int i = 0, count = enumNodes.Count; i < count; i++)
                {

                    if (!(enumNodes[i] is XmlComment))
                    {
                        result[i] = ((XmlElement)enumNodes[i]).GetAttribute(valueTagAttributeName);
                    }

                }
            }

            return result;
        }

        /// <summary>
        /// Lists the child elements other than add entries and comments, with names decoded from
        /// their XML form; they come back lowercase because keys are stored that way. Returns null
        /// when the key does not exist and an empty array when it has no subkeys.
        /// </summary>
        protected virtual string[] DoEnumKey(string subkey, string key)
        {
            XmlNode enumRootNode;
            if (string.IsNullOrEmpty(subkey))
            {
                enumRootNode = _internalXmlRootNode;
            }
            else
            {
                enumRootNode = _internalXmlRootNode.SelectSingleNode(FormatKey(key, subkey));
            }

            if (enumRootNode != null)
            {
                XmlNodeList enumNodes = enumRootNode.ChildNodes;
                var list = new List<string>(enumNodes.Count);

                for (int i = 0, count = enumNodes.Count; i < count; i++)
                {
                    //Wir enumeriete alles außer den Values und Kommentare
                    if (!enumNodes[i].Name.Equals(valueTagName) && !(enumNodes[i] is XmlComment))
                    {
                        list.Add(XmlConvert.DecodeName(enumNodes[i].Name));
                    }
                }

                return list.ToArray();
            }
            return null;
        }

        /// <summary>
        /// Encodes each slash-separated segment on its own so the slashes survive as path
        /// separators; a leading slash is kept and a trailing one is dropped.
        /// </summary>
        private static string EncodeKey(string key)
        {
            if (string.IsNullOrEmpty(key))
            {
                return key;
            }

            string[] keynames = key.Split(new[] { '/' });
            var result = new StringBuilder();

            foreach (string keyname in keynames)
            {
                result.Append(XmlConvert.EncodeName(keyname));
                result.Append("/");
            }

            // loesche das letzte "/"
            return result.ToString().TrimEnd(new[] { '/' });

        }

        /// <summary>
        /// Lets subclasses open the same file that the base class loads and saves.
        /// </summary>
        protected string ConfigFilePath
        {
            get { return _configFilePath; }
        }

        /// <summary>
        /// The file is opened only for each load or save, so nothing stays open to release.
        /// </summary>
        public virtual void Dispose()
        {
        }

        #endregion
    }

}
