INSERT INTO [{0}].[ParsingExclusion] (Category, Property) VALUES (@Category, @Property)
