SELECT Prefix, Factor FROM [{0}].[UnitPrefix]
