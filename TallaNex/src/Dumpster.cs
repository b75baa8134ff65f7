/*
 * Base for a configurable data store: subclasses supply the operations for deployment, projects,
 * repositories, attribute rules, models and post-indexing tasks. Name, connection string, schema
 * and timeout are observable settings that raise PropertyChanged through SetProperty. Changing the
 * connection string or the schema marks the store as not loaded, and subclasses set the loaded
 * state through _IsLoaded. GetVersionCompatibility combines the stored version info with
 * HasSchemaUpdate to decide whether the app or the schema must or may be updated.
 */
using System.ComponentModel;
using System.Collections.Generic;
using System;
using System.Runtime.CompilerServices;

namespace TallaNex
{
    public abstract class Dumpster : INotifyPropertyChanged
    {
        /// <summary>
        /// Template connection text; IsConfigured treats a connection string still equal to it as
        /// unconfigured.
        /// </summary>
        private const string CONN_STRING_DEFAULT = @"Server= ;
Database= ;
Trusted_Connection=True;
Encrypt=True;
Authentication=Active Directory Interactive; - required for Azure
User Id=user@domain.com; - required for some Auth
Password=***; - required for some Auth; do not include for Azure";

        private string _StoreName = "New Store";
        private string _ConnectionString = CONN_STRING_DEFAULT;
        private string _Schema = "dbo";
        private int _TimeoutSeconds = 300;

        /// <summary>
        /// Protected so subclasses can mark the store loaded; the ConnectionString and Schema
        /// setters clear it.
        /// </summary>
        protected bool _IsLoaded = false;

        // Abstract methods for executing SQL queries
        public abstract void Deploy(string targetSchema, Version fromVersion = null, string toScriptFilePath = null);   
        public abstract void Delete(string targetSchema);
        public abstract bool HasSchemaUpdate(Version fromVersion);
        public abstract DumpsterVersionInfo GetDumpsterVersion();
        public abstract string[] GetDumpsters();
        public abstract List<Project> GetProjects();
        public abstract VersionSetSorter GetModelSorter(int ProjectId);
        public abstract UnitParsingOption GetUnitParsingOptions();
        public abstract List<Repository> GetProjectRepositories(int ProjectId);
        public abstract Repository GetRepository(string Schema, int RepositoryId);
        public abstract List<ComponentRule> GetConditions(int ProjectId, int RepositoryId);
        public abstract List<AttributeRule> GetAttributeRule(int ProjectId);
        public abstract void DeleteAttributeRuleCategory(int ProjectId, bool Included, string Category);
        public abstract void DeleteAttributeRule(int ProjectId, bool Included, string Category, string Property);
        public abstract void AddAttributeRuleCategory(int ProjectId, bool Included, string Category);
        public abstract void AddAttributeRule(int ProjectId, bool Included, string Category, string Property);
        public abstract void UpdateIgnoreValues(int RepositoryId, string IgnoreValues);
        public abstract void ExcludeAttributeParsing(string Category, string Property);
        public abstract Model AlreadyIndexed(Model model, bool AllowHistory);
        public abstract List<Attribute> GetAttributeRecall(Model model);
        public abstract List<Model> GetModelHistory(int ProjectId, string ModelKey);
        public abstract void DeleteModel(long modelId);
        public abstract PostIndexingTask[] GetPostIndexingTasks();

        // Properties
        public string StoreName
        {
            get => _StoreName;
            set => SetProperty(ref _StoreName, value);
        }

        public string ConnectionString
        {
            get => _ConnectionString;
            // Only a real change resets IsLoaded, and the reset raises a change notification named
            // IsLoaded.
            set { if (SetProperty(ref _ConnectionString, value)) SetProperty(ref _IsLoaded, false, nameof(IsLoaded)); }
        }

        public string Schema
        {
            get => _Schema;
            set { if (SetProperty(ref _Schema, value)) SetProperty(ref _IsLoaded, false, nameof(IsLoaded)); }
        }

        public int TimeoutSeconds
        {
            get => _TimeoutSeconds;
            set => SetProperty(ref _TimeoutSeconds, value);
        }

        /// <summary>
        /// Requires a non-empty connection string that differs from the template, and a non-empty
        /// schema.
        /// </summary>
        public bool IsConfigured => !string.IsNullOrEmpty(ConnectionString) && ConnectionString != CONN_STRING_DEFAULT && !string.IsNullOrEmpty(Schema);
        public bool IsLoaded => _IsLoaded;
        /// <summary>
        /// Checks in order. A required app update wins; otherwise, if HasSchemaUpdate reports a
        /// schema update, it is classed as mandatory or optional and as breaking or not from the
        /// version info. msg is written only when the result is not None, so on None the caller's
        /// value stays as it was.
        /// </summary>
        public VersionCompatibility GetVersionCompatibility(ref string msg)
        {
            var currentVersion = GetDumpsterVersion();

            if (currentVersion.AppUpdateRequired())
            {
                msg = "The Dumpster uses a more recent version of TallaNex.\r\n" +
                    $"Your App must be updated to version '{currentVersion.MinAppVersion}' or higher.";
                return VersionCompatibility.MandatoryApp;
            }
            else if (HasSchemaUpdate(currentVersion.SchemaVersion))
            {
                if (currentVersion.SchemaUpdateRequired())
                {
                    msg = "The Dumpster uses an older version of TallaNex.\r\n" +
                        $"It must be updated to version '{Program.AppVersion()}'.";

                    return currentVersion.IsBreakingUpdate() ? VersionCompatibility.MandatorySchemaBreaking : VersionCompatibility.MandatorySchema;
                }
                else
                {
                    msg = $"The Dumpster uses an older version of TallaNex.\r\n" +
                        $"It can be used as-is, but you may be missing out on new features.";

                    // An optional but breaking update adds a note that other users would have to
                    // update their App as well.
                    if (currentVersion.IsBreakingUpdate())
                    {
                        msg += "\r\n\r\n" +
                            $"Note: the update will require other users to update their App to version '{Program.AppVersion()}' as well.";
                        return VersionCompatibility.OptionalSchemaBreaking;
                    }

                    return VersionCompatibility.OptionalSchema;
                }
            }
            else return VersionCompatibility.None;
        }

        // INotifyPropertyChanged Implementation
        public event PropertyChangedEventHandler PropertyChanged;

        protected void OnPropertyChanged(PropertyChangedEventArgs e)
        {
            PropertyChanged?.Invoke(this, e);
        }

        /// <summary>
        /// Assigns and notifies only when the value differs by object.Equals. Returns whether it
        /// changed, which the setters use to chain the IsLoaded reset. The property name defaults
        /// to the calling member through CallerMemberName.
        /// </summary>
        protected bool SetProperty<T>(ref T storage, T value, [CallerMemberName] string propertyName = null)
        {
            if (!Equals(storage, value))
            {
                storage = value;
                OnPropertyChanged(new PropertyChangedEventArgs(propertyName));
                return true;
            }
            return false;
        }

        /// <summary>
        /// A null store name gives an empty string.
        /// </summary>
        public override string ToString() => StoreName ?? "";           
    }
}
