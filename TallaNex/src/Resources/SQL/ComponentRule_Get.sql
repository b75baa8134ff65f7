SELECT GroupId, Category, Property, Value, Include, GroupName FROM [{0}].[ComponentRule]
WHERE ProjectId = @ProjectId AND RepositoryId = @RepositoryId
