UPDATE [{0}].[AttributeStatistics] SET InclusionStatus = @InclusionStatus
WHERE ModelId = @ModelId AND Category = @Category AND Property = @Property
