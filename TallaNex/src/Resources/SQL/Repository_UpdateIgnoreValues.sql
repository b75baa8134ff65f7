UPDATE [{0}].[Repository] SET IgnoreValues = @IgnoreValues WHERE RepositoryId = @RepositoryId
