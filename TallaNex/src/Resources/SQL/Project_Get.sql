SELECT ProjectId, Name FROM [{0}].[Project]
