INSERT INTO [{0}].[ModelIndexLog] (ProjectId, RepositoryId, FileName, FileSize, StartDateUTC, EndDateUTC, Status, ComponentsCount, AttributesCount,
    ProcessingSeconds, DiskSeconds, ModelSeconds, DatabaseSeconds, Message, ModelId, IsRecall, IndexerVersion)
VALUES (@ProjectId, @RepositoryId, @FileName, @FileSize, @StartDateUTC, @EndDateUTC, @Status, @ComponentsCount, @AttributesCount,
    @ProcessingSeconds, @DiskSeconds, @ModelSeconds, @DatabaseSeconds, @Message, @ModelId, @IsRecall, @IndexerVersion)
