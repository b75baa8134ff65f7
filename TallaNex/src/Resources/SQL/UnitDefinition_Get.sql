SELECT Label, SIFactor, Dimension FROM [{0}].[UnitDefinition]
