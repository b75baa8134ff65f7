INSERT INTO [{0}].[Model] (ProjectId, ModelKey, Stage, Revision, Version, Release, Milestone, Author, Discipline, Area, ReceivedDate, ModifiedDate,
    FilePath, FileSize, MinX, MinY, MinZ, MaxX, MaxY, MaxZ, IndexedBy, IndexedDate, Archiving)
OUTPUT INSERTED.ModelId
VALUES (@ProjectId, @ModelKey, @Stage, @Revision, @Version, @Release, @Milestone, @Author, @Discipline, @Area, @ReceivedDate, @ModifiedDate,
    @FilePath, @FileSize, @MinX, @MinY, @MinZ, @MaxX, @MaxY, @MaxZ, SUSER_SNAME(), GETDATE(), '')
