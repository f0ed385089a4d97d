/*
 * Turns binary-serialized data containers into DcmDefinition entries grouped by event name. Load
 * deserializes the bytes through LoadAsContainer and reads the event name, order, assembly, class
 * and version flag. It then appends a metadata definition to that event's list in the shared
 * dictionary, which Definitions exposes directly.
 */
using Renlarex.Core.Data;
using Renlarex.OfficeLine.Shared.Placeholders;
using Renlarex.Shared.SData.Serialization;
using System;
using System.Collections.Generic;
using System.IO;

namespace Renlarex.OfficeLine.Shared.Customizing
{
    public class DcmContainerMapper
    {
        readonly Dictionary<string, List<DcmDefinition>> _definitions = new Dictionary<string, List<DcmDefinition>>();
        private readonly FilePathPlaceholderResolver _placeholderResolver = new FilePathPlaceholderResolver();

        /// <summary>
        /// Any failure is logged and swallowed, so the entry is simply not added. This includes a
        /// failed deserialization and a null EventName, which the dictionary lookup rejects.
        /// Loading the same name twice adds two entries.
        /// </summary>
        public void Load(string name, byte[] data)
        {
            try
            {
                DataContainer container = LoadAsContainer(name, data);

                string dcmName = name;
                string eventName = container.GetValue<string>("EventName");
                int order = container.GetValue<int>("Order");

                // Order becomes the priority, and the parent is null because these entries belong
                // to no DcmDefinitionList.
                var dcm = new DcmDefinition(null, dcmName, order)
                {
                    AssemblyIdentifier = _placeholderResolver.Resolve(container.GetValue<string>("AssemblyName")),
                    TypeName = container.GetValue<string>("ClassName"),
                    LibraryModel = DcmDefinition.LibraryModelTyp.DotNet,
                    CheckVersion = container.GetValue<bool>("CheckVersion"),
                    IsMetadataDefinition = true
                };

                List<DcmDefinition> list;
                if (!_definitions.TryGetValue(eventName, out list))
                {
                    list = new List<DcmDefinition>();
                    _definitions[eventName] = list;
                }
                list.Add(dcm);
            }
            catch (Exception oException)
            {
                Logger.LogError(() => "Fehler beim Laden von DCM's: " + oException);
            }
        }

        /// <summary>
        /// Returns the live dictionary, so changes made by callers affect this mapper.
        /// </summary>
        public Dictionary<string, List<DcmDefinition>> Definitions { get { return _definitions; } }

        private static DataContainer LoadAsContainer(string name, byte[] data)
        {
            var serializer = new DataContainerBinarySerializer();
            DataContainer dataContainer;

            using (var ms = new MemoryStream(data))
                dataContainer = (DataContainer)serializer.ReadFromStream(ms, null);

            dataContainer.KeyValue = name;
            return dataContainer;
        }
    }
}
