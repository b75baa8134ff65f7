SELECT ProjectId, ModelId, ModelKey, Author, Discipline, Area, ReceivedDate, Stage, Revision, Version, Release, Milestone, ModifiedDate,
    FilePath, FileSize, MinX, MinY, MinZ, MaxX, MaxY, MaxZ, IndexedBy, IndexedDate, Archived, Archiving
FROM [{0}].[Model] WHERE ProjectId = @ProjectId AND ModelKey = @ModelKey ORDER BY ModelId
