SELECT TOP 1 SchemaVersion, MinAppVersion FROM [{0}].[Version] ORDER BY VersionId DESC
