DELETE FROM [{0}].[Attribute] WHERE ModelId = @ModelId;
DELETE FROM [{0}].[AttributeStatistics] WHERE ModelId = @ModelId;
DELETE FROM [{0}].[Component] WHERE ModelId = @ModelId;
DELETE FROM [{0}].[Model] WHERE ModelId = @ModelId;
