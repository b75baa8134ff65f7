INSERT INTO [{0}].[AttributeRule] (ProjectId, Include, CategoryPattern, PropertyPattern) VALUES (@ProjectId, @Include, @CategoryPattern, @PropertyPattern)
