SELECT RepositoryId, ProjectId, Name, RootFolder, OnlyFileExtensions, OnlyFolderNames, NotFolderNames, EnforceFilesFilters, FileFilterRegex,
    AreaPattern, DisciplinePattern, StagePattern, RevisionPattern, VersionPattern, ReleasePattern, MilestonePattern, FileVersioningRegex,
    IndexHistory, HistoryRetentionPolicy, RetainDays, RetainEarliest, RetainMilestones, RetainPrevious,
    AllowNoComponent, IgnoreWireframe, IncludeMeshGeometry, InheritAttributes, IgnoreValues, ParseUnits, UnitsMaxExponent, MaxParseLength, ForceSI
FROM [{0}].[Repository] WHERE RepositoryId = @RepositoryId
