/*
 * Resolves "$[...]" placeholders in file paths to configured folders. Each placeholder stores its
 * target path ending in exactly one backslash. The resolver holds one lazily created dictionary
 * that starts with only the shared-path entry. The "Ext" methods add four more entries to that
 * same dictionary on first use. Resolve replaces only the shared placeholder. ResolveExt replaces
 * every registered one, so a path is resolved in full only through the Ext methods.
 */
namespace Renlarex.OfficeLine.Shared.Placeholders {
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using static Renlarex.Settings.OfficeLine.ConfigurationService;
    using Renlarex.OfficeLine.Shared.Properties;

    /// <summary>
    /// Repräsentiert einen Platzhalter, der beim Laden von Datenbanken ausgewertet wird
    /// </summary>
    public class FilePathPlaceholder {

        /// <summary>
        /// Normalizes the path so templates can be written as "$[SharedPath]file.mdb". For example,
        /// "C:\Shared\\ " becomes "C:\Shared\". A null or blank path becomes a lone "\", because
        /// concatenating null yields just the spaces.
        /// </summary>
        public FilePathPlaceholder(string name, string description, string resolvedPath) {
            Name = name;
            Description = description;

            resolvedPath += "   ";
            ResolvedPath = resolvedPath.Trim().TrimEnd('\\') + "\\";
        }

        public string Name { get; private set; }

        public string Description { get; private set; }

        public string ResolvedPath { get; private set; }
    }

    /// <summary>
    /// Ausführung für Dateipfade
    /// </summary>
    public class FilePathPlaceholderResolver {

        #region public members

        /// <summary>
        /// A single shared instance; the placeholder dictionary belongs to it.
        /// </summary>
        public static readonly FilePathPlaceholderResolver Current = new FilePathPlaceholderResolver();
        #endregion public members

        /// <summary>
        /// Built on first access; Lazy's default mode runs InitPlaceholders only once across
        /// threads.
        /// </summary>
        private readonly Lazy<Dictionary<string, FilePathPlaceholder>> _placeholders = new Lazy<Dictionary<string, FilePathPlaceholder>>(InitPlaceholders);
        private const string FilePathPlaceholdernameShared = "$[SharedPath]";

        private const string FilePathPlaceholdernameRoot = "$[RootPath]";

        private const string FilePathPlaceholdernameLanguage = "$[LanguagePath]";

        private const string FilePathPlaceholdernameCommonApplicationData = "$[CommonApplicationDataPath]";

        private const string FilePathPlaceholdernameApplicationData = "$[ApplicationDataPath]";

        /// <summary>
        /// Registers only the shared path, and reads CommonSettings.PathShared once at that moment.
        /// </summary>
        private static Dictionary<string, FilePathPlaceholder> InitPlaceholders() {
            var result = new Dictionary<string, FilePathPlaceholder>(10);

            RegisterPlaceholder(new FilePathPlaceholder(FilePathPlaceholdernameShared, Properties.Resources.FilePathPlaceholderDescriptionShared, CommonSettings.PathShared), result);

            return result;

        }

        /// <summary>
        /// Lists only the shared placeholder, even after the Ext methods have added others.
        /// </summary>
        public List<FilePathPlaceholder> GetFilePathPlaceholders() {

            var list = new List<FilePathPlaceholder> { 
                GetPlaceHolder(FilePathPlaceholdernameShared)};
            return list;
        }

        /// <summary>
        /// Returns the placeholders in dictionary enumeration order, with the four extended ones
        /// added first if missing.
        /// </summary>
        public List<FilePathPlaceholder> GetFilePathPlaceholdersExt() {
            EnsureExtPlaceholderRegistration();

            return _placeholders.Value.Select(p => p.Value).ToList();
        }

        public string Resolve(string path) {


            // Throws KeyNotFoundException never here, since the shared entry is always added by
            // InitPlaceholders.
            return ResolvePlaceholer(_placeholders.Value[FilePathPlaceholdernameShared], path);

        }

        public string ResolveExt(string path) {
            EnsureExtPlaceholderRegistration();

            // Replaces each placeholder in turn, feeding each result into the next step. Replace
            // is ordinal and case-sensitive, so "$[sharedpath]" stays unresolved.
            return _placeholders.Value.Aggregate(path, (current, pair) => ResolvePlaceholer(pair.Value, current));

        }

        private static string ResolvePlaceholer(FilePathPlaceholder placeholder, string path) {
            return path.Replace(placeholder.Name, placeholder.ResolvedPath);
        }

        /// <summary>
        /// The first registration of a name wins; later ones with the same name are ignored.
        /// </summary>
        private static void RegisterPlaceholder(FilePathPlaceholder placeholder, Dictionary<string, FilePathPlaceholder> placeholders) {
            if (placeholders.ContainsKey(placeholder.Name)) {
                return;
            }

            placeholders.Add(placeholder.Name, placeholder);

        }

        private FilePathPlaceholder GetPlaceHolder(string name) {
            return _placeholders.Value[name];
        }

        /// <summary>
        /// Runs on every Ext call and reads the settings each time, but because RegisterPlaceholder
        /// skips known names, paths changed after the first call aren't picked up.
        /// </summary>
        private void EnsureExtPlaceholderRegistration() {
            RegisterPlaceholder(new FilePathPlaceholder(FilePathPlaceholdernameLanguage,
                Properties.Resources.FilePathPlaceholderDescriptionLanguage, CommonSettings.PathLanguage),
                _placeholders.Value);


            RegisterPlaceholder(new FilePathPlaceholder(FilePathPlaceholdernameRoot,
                Properties.Resources.FilePathPlaceholderDescriptionRoot, CommonSettings.PathRoot),
                _placeholders.Value);

            RegisterPlaceholder(new FilePathPlaceholder(FilePathPlaceholdernameCommonApplicationData,
                Properties.Resources.FilePathPlaceholderDescriptionCommonApplicationData,
                Renlarex.Settings.OfficeLine.ConfigurationService.ConfigurationAccess.GetApplicationDataPath(true)),
                _placeholders.Value);

            RegisterPlaceholder(new FilePathPlaceholder(FilePathPlaceholdernameApplicationData,
                Properties.Resources.FilePathPlaceholderDescriptionApplicationData,
                Renlarex.Settings.OfficeLine.ConfigurationService.ConfigurationAccess.GetApplicationDataPath(false)),
                _placeholders.Value);

        }
    }
}
