SELECT Category, Property FROM [{0}].[ParsingExclusion]
