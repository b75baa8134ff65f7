DELETE FROM [{0}].[AttributeStatistics] WHERE ModelId = @ModelId AND Category = @Category AND Property = @Property
