/*
 * Reads and writes the Tags string of a RepresentationInformation as typed properties. A
 * constructor finds the RepresentationInformation, either directly or from the annotation of a
 * DataContainer or DataContainerSet. Parse turns its comma-separated tags into the HasTag flags
 * and SetFocussedCellParams. Callers then change those properties and call Build, which
 * regenerates the Tags string from them and stores the rebuilt annotation on the given object.
 * Build writes only the four known tags, so any other tag text is replaced.
 */
namespace Renlarex.Shared.RealTimeData.Common.Utilities {
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using Renlarex.Core.Data;
    using Renlarex.Core.Tools;
    using Renlarex.Shared.SData;
    using Renlarex.Shared.SData.Syndication;

    /// <summary>
    /// Manager für die RepresentationInformation.Tags
    /// </summary>
    public class RepresentationInformationTagsManager {
        /// <summary>
        /// Token für den Representation Tag, "SetDirtyTrue".
        /// </summary>
        public const string Tag_SetDirtyTrue = "SetDirtyTrue";

        /// <summary>
        /// Token für den Representation Tag, "SetDirtyFalse".
        /// </summary>
        public const string Tag_SetDirtyFalse = "SetDirtyFalse";

        /// <summary>
        /// Token für den Representation Tag, "ClearOldMessages".
        /// </summary>
        public const string Tag_ClearOldMessages = "ClearOldMessages";

        /// <summary>
        /// Token für den Representation Tag, "SetFocussedCell".
        /// </summary>
        public const string Tag_SetFocussedCell = "SetFocussedCell";

        /// <summary>
        /// Tags are separated by commas, so SetFocussedCell parameters use '|' between the parts of
        /// one entry and ';' between entries. A comma inside a parameter would split the tag.
        /// </summary>
        private const char TAG_SEPARATOR = ',';
        private const char TAG_PARAMS_SEPARATOR = '|';
        private const char TAG_PARAMS_LIST_SEPARATOR = ';';
        /// <summary>
        /// This is null when no RepresentationInformation was found; Build can create one later if
        /// there are tags to store.
        /// </summary>
        private RepresentationInformation _representation;
        private List<SetFocussedCellParam> _setFocussedCellParams;

        #region public Methods

        /// <summary>
        /// Erstellt eine Instanz des RepresentationInformationTagsManagers.
        /// </summary>
        /// <param name="data">DataContainer in dem sich die RepresentationInformation im Annotation befindet.</param>
        public RepresentationInformationTagsManager(AnnotatableObject data) {
            this._setFocussedCellParams = new List<SetFocussedCellParam>();

            if (data != null) {
                if (data is DataContainer) {
                    this._representation = ((DataContainer)(Object)data).GetRepresentationInformation();
                }
                else if (data is DataContainerSet) {
                    this._representation = ((DataContainerSet)(Object)data).GetRepresentationInformation();
                }
            }

            this.Parse();
        }

        /// <summary>
        /// Erstellt eine Instanz des RepresentationInformationTagsManagers.
        /// </summary>
        /// <param name="representation">RepresentationInformation für die Tags ausgelesen werden sollen.</param>
        public RepresentationInformationTagsManager(RepresentationInformation representation) {
            this._setFocussedCellParams = new List<SetFocussedCellParam>();
            this._representation = representation;
            this.Parse();
        }

        public bool HasTag_SetDirtyTrue { get; set; }

        public bool HasTag_SetDirtyFalse { get; set; }

        public bool HasTag_ClearOldMessages { get; set; }

        /// <summary>
        /// True only while the parameter list has entries. Adding to or clearing
        /// SetFocussedCellParams switches this tag on or off for Build.
        /// </summary>
        public bool HasTag_SetFocussedCell {
            get {
                return this.SetFocussedCellParams.Count > 0;
            }
        }

        /// <summary>
        /// Returns the live list rather than a copy, so callers edit it directly before calling
        /// Build.
        /// </summary>
        public List<SetFocussedCellParam> SetFocussedCellParams {
            get {
                return this._setFocussedCellParams;
            }
        }

        #endregion

        #region private Methods

        private void Parse() {
            if (this._representation != null) {
                var builder = new RepresentationInformationBuilder(this._representation);

                Dictionary<string, string> dictionay;
                dictionay = this.SplitTags(this._representation.Tags);

                this.HasTag_SetDirtyTrue = dictionay.ContainsKey(Tag_SetDirtyTrue);
                this.HasTag_SetDirtyFalse = dictionay.ContainsKey(Tag_SetDirtyFalse);
                this.HasTag_ClearOldMessages = dictionay.ContainsKey(Tag_ClearOldMessages);

                // Each ';'-separated entry needs three '|'-separated parts with a Guid string in
                // the second. With fewer parts or an invalid Guid, indexing or the Guid
                // constructor throws out of the constructor. Example: Amount|g|Name, with g a Guid
                // string, gives field Amount, record g and column Name.
                if (dictionay.ContainsKey(Tag_SetFocussedCell)) {
                    this.SetFocussedCellParams.Clear();
                    string[] values = this.ParseTagParamsList(dictionay[Tag_SetFocussedCell]);
                    foreach (var value in values) {
                        var param = new SetFocussedCellParam();
                        string[] tagParams = this.ParseTagParams(value);
                        param.FocusedFieldname = tagParams[0];
                        param.FocusedUUID = new Guid(tagParams[1]);
                        param.FocusedColumnname = tagParams[2];
                        this.SetFocussedCellParams.Add(param);
                    }
                }
            }
        }

        /// <summary>
        /// Empty or null input yields an empty array instead of an array holding one empty entry.
        /// </summary>
        private string[] ParseTagParams(string tagParams) {
            var retval = new List<string>().ToArray();

            if (!string.IsNullOrEmpty(tagParams)) {
                retval = tagParams.Split(TAG_PARAMS_SEPARATOR);
            }

            return retval;
        }

        /// <summary>
        /// Empty or null input yields an empty array; otherwise entries are split on ';'.
        /// </summary>
        private string[] ParseTagParamsList(string tagParams) {
            var retval = new List<string>().ToArray();

            if (!string.IsNullOrEmpty(tagParams)) {
                retval = tagParams.Split(TAG_PARAMS_LIST_SEPARATOR);
            }

            return retval;
        }

        /// <summary>
        /// Keys are case-insensitive. A tag without '(' maps to null; otherwise the text between
        /// the first '(' and the first ')' is its value. Example:
        /// SetDirtyTrue,SetFocussedCell(a|b|c) maps SetDirtyTrue to null and SetFocussedCell to
        /// a|b|c. A repeated tag, in any casing, makes Add throw.
        /// </summary>
        private Dictionary<string, string> SplitTags(string tags) {
            var retval = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

            if (!string.IsNullOrEmpty(this._representation.Tags)) {
                string[] tagList = tags.Split(TAG_SEPARATOR);
                foreach (var tag in tagList) {
                    int begin = tag.IndexOf("(");
                    string key = null;
                    string value = null;

                    if (begin == -1) {
                        key = tag;
                    }
                    else {
                        key = tag.Substring(0, begin);

                        // prüfe ob es ein schließende Klammer gibt, dann extrahiere die Parameter
                        int end = tag.IndexOf(")");
                        if (end != -1) {
                            value = tag.Substring(begin + 1, end - begin - 1);
                        }
                    }

                    retval.Add(key, value);
                }
            }

            return retval;
        }

        /// <summary>
        /// Erstellt die RepresentationInformation.Tags von den Daten der Properties.
        /// </summary>
        /// <param name="data">DataContainer in dem das Annotation mit der RepresentationInformation.</param>
        public void Build(AnnotatableObject data) {
            // Tags are written in a fixed order: SetDirtyTrue, SetDirtyFalse and ClearOldMessages,
            // then SetFocussedCell(...) with all its entries joined by ';'.
            string tags = "";
            this.AddTagString(ref tags, this.HasTag_SetDirtyTrue, Tag_SetDirtyTrue);
            this.AddTagString(ref tags, this.HasTag_SetDirtyFalse, Tag_SetDirtyFalse);
            this.AddTagString(ref tags, this.HasTag_ClearOldMessages, Tag_ClearOldMessages);

            if (this.SetFocussedCellParams.Count > 0) {
                string tagParams = "";

                foreach (var param in this.SetFocussedCellParams) {
                    if (tagParams.Length > 0) {
                        tagParams += TAG_PARAMS_LIST_SEPARATOR;
                    }

                    // Each entry is field|uuid|column, and a null field or column is written as
                    // empty text. The Guid uses its default text form, which Parse reads back with
                    // new Guid.
                    tagParams += string.Format("{0}{3}{1}{3}{2}", string.IsNullOrEmpty(param.FocusedFieldname) ? "" : param.FocusedFieldname, param.FocusedUUID.ToString(), param.FocusedColumnname, TAG_PARAMS_SEPARATOR);
                }

                this.AddTagString(ref tags, true, Tag_SetFocussedCell + "(" + tagParams + ")");
            }

            // A RepresentationInformation is created only when there is at least one tag to store.
            // With no tags and none present, nothing is written to data.
            if (this._representation == null
                && !string.IsNullOrEmpty(tags)) {
                // im Datencontainer gibt es keine RepresentationInformation
                // aber es gibt Tags, also muss die RepresentationInformation im Annotation des Datencontainer eingefügt werden
                if (data is DataContainer) {
                    // DataContainer offers GetOrAddRepresentationInformation; for a
                    // DataContainerSet the instance is created and attached by hand.
                    this._representation = ((DataContainer)(Object)data).GetOrAddRepresentationInformation();
                }
                else if (data is DataContainerSet) {
                    var container = ((DataContainerSet)(Object)data);
                    this._representation = container.GetRepresentationInformation();
                    if (this._representation == null) {
                        this._representation = new RepresentationInformation();
                        container.SetAnnotation(this._representation);
                    }
                }
            }

            // An existing RepresentationInformation always gets its Tags replaced, even with an
            // empty string, which clears tags set before. The annotation on data is then set from
            // the builder's result.
            if (this._representation != null) {
                this._representation.Tags = tags;
                // neu build
                var builder = new RepresentationInformationBuilder(this._representation);
                data.SetAnnotation(builder.BuildOnlyIfRequired());
            }
        }

        /// <summary>
        /// Appends tagsName when flag is set, with a comma in front unless tags is still empty.
        /// </summary>
        private void AddTagString(ref string tags, bool flag, string tagsName) {
            if (flag) {
                if (!string.IsNullOrEmpty(tags)) {
                    tags += TAG_SEPARATOR;
                }

                tags += tagsName;
            }
        }

        #endregion
    }

    /// <summary>
    /// Klasse für die Parameter des Tag SetFocussedCell.
    /// </summary>
    public class SetFocussedCellParam {
        /// <summary>
        /// Feldname des fokusierten Feldes.
        /// </summary>
        public string FocusedFieldname { get; set; }

        /// <summary>
        /// UUID des Datensatzes der fokusiert werden soll.
        /// </summary>
        public Guid FocusedUUID { get; set; }

        /// <summary>
        /// Spaltenname der Spalte die fokusiert werden soll(für die Anzeigewerte ist ein Spalte im Dropdown-Dialog).
        /// </summary>
        public string FocusedColumnname { get; set; }
    }
}
