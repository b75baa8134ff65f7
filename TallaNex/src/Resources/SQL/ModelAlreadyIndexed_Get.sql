SELECT TOP 1 ProjectId, ModelId, ModelKey, Author, Discipline, Area, ReceivedDate, Stage, Revision, Version, Release, Milestone, ModifiedDate,
    FilePath, FileSize, MinX, MinY, MinZ, MaxX, MaxY, MaxZ, IndexedBy, IndexedDate, Archived, Archiving
FROM [{0}].[Model]
WHERE ProjectId = @ProjectId AND ModelKey = @ModelKey
    AND ((Stage = @Stage AND Revision = @Revision AND Version = @Version AND Release = @Release AND ModifiedDate = @ModifiedDate)
        OR (@MoreRecentOnly = 1 AND ModifiedDate >= @ModifiedDate))
ORDER BY ModifiedDate DESC
