INSERT INTO [{0}].[AttributeRule] (ProjectId, Include, CategoryPattern) VALUES (@ProjectId, @Include, @CategoryPattern)
