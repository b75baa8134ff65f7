EXEC('CREATE SCHEMA [{0}]');
CREATE TABLE [{0}].[Version] (VersionId int IDENTITY PRIMARY KEY, SchemaVersion nvarchar(50), MinAppVersion nvarchar(50));
CREATE TABLE [{0}].[Project] (ProjectId int IDENTITY PRIMARY KEY, Name nvarchar(255));
CREATE TABLE [{0}].[Versioning] (ProjectId int, Title nvarchar(50), Value nvarchar(50), SortOrder int);
CREATE TABLE [{0}].[UnitDefinition] (Label nvarchar(50), SIFactor decimal(28, 14), Dimension nvarchar(50));
CREATE TABLE [{0}].[UnitPrefix] (Prefix nvarchar(10), Factor decimal(28, 14));
CREATE TABLE [{0}].[UnitExponent] (Label nvarchar(10), Exponent int);
CREATE TABLE [{0}].[ParsingExclusion] (Category nvarchar(100), Property nvarchar(120));
CREATE TABLE [{0}].[Repository] (RepositoryId int IDENTITY PRIMARY KEY, ProjectId int, Name nvarchar(255), RootFolder nvarchar(max),
    OnlyFileExtensions nvarchar(max), OnlyFolderNames nvarchar(max), NotFolderNames nvarchar(max), EnforceFilesFilters bit, FileFilterRegex nvarchar(max),
    AreaPattern nvarchar(255), DisciplinePattern nvarchar(255), StagePattern nvarchar(255), RevisionPattern nvarchar(255), VersionPattern nvarchar(255),
    ReleasePattern nvarchar(255), MilestonePattern nvarchar(255), FileVersioningRegex nvarchar(max),
    IndexHistory bit, HistoryRetentionPolicy nvarchar(50), RetainDays int, RetainEarliest bit, RetainMilestones nvarchar(50), RetainPrevious bit,
    AllowNoComponent bit, IgnoreWireframe bit, IncludeMeshGeometry bit, InheritAttributes bit, IgnoreValues nvarchar(max),
    ParseUnits bit, UnitsMaxExponent int, MaxParseLength int, ForceSI nvarchar(50));
CREATE TABLE [{0}].[ComponentRule] (ProjectId int, RepositoryId int, GroupId int, GroupName nvarchar(255),
    Category nvarchar(100), Property nvarchar(120), Value nvarchar(255), Include bit);
CREATE TABLE [{0}].[AttributeRule] (ProjectId int, Include bit, CategoryPattern nvarchar(100), PropertyPattern nvarchar(120));
CREATE TABLE [{0}].[AutoProcess] (Name nvarchar(100));
CREATE TABLE [{0}].[Model] (ModelId bigint IDENTITY PRIMARY KEY, ProjectId int, ModelKey nvarchar(255),
    Stage nvarchar(50), Revision nvarchar(50), Version nvarchar(50), Release nvarchar(50), Milestone nvarchar(50),
    Author nvarchar(255), Discipline nvarchar(255), Area nvarchar(255), ReceivedDate datetime, ModifiedDate datetime,
    FilePath nvarchar(max), FileSize bigint, MinX float, MinY float, MinZ float, MaxX float, MaxY float, MaxZ float,
    IndexedBy nvarchar(255), IndexedDate datetime, Archived datetime, Archiving nvarchar(50));
CREATE TABLE [{0}].[Component] (ComponentId bigint IDENTITY PRIMARY KEY, ModelId bigint, ProjectId int, Name nvarchar(max), Path nvarchar(max), Type nvarchar(255),
    MinX real, MinY real, MinZ real, MaxX real, MaxY real, MaxZ real, MeshHash nvarchar(100), MeshGltf varbinary(max), MeshBin varbinary(max));
CREATE TABLE [{0}].[Attribute] (ComponentId bigint, ModelId bigint, ProjectId int, CategoryIndex int,
    Category nvarchar(100), Property nvarchar(120), Value nvarchar(max), Unit nvarchar(50), Type nvarchar(50), Inherited int);
CREATE TABLE [{0}].[AttributeStatistics] (ModelId bigint, ProjectId int, Category nvarchar(100), Property nvarchar(120), InclusionStatus nvarchar(100),
    Sample nvarchar(max), NonNumericSample nvarchar(max), Unit nvarchar(50), IsNumeric bit,
    ModelComponents int, AssignedComponents int, ModelCoverage float, ValuesCount int, NumericValuesCount int, DistinctValuesCount int, Unicity float,
    DuplicateAssignments int, ConflictingAssignments int, Min float, Max float, Sum float, Average float, Median float, Stdv float);
CREATE TABLE [{0}].[ModelIndexLog] (ProjectId int, RepositoryId int, FileName nvarchar(max), FileSize bigint, StartDateUTC datetime, EndDateUTC datetime,
    Status nvarchar(50), ComponentsCount int, AttributesCount int, ProcessingSeconds float, DiskSeconds float, ModelSeconds float, DatabaseSeconds float,
    Message nvarchar(max), ModelId bigint, IsRecall bit, IndexerVersion nvarchar(50));
