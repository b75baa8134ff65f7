SELECT Label, Exponent FROM [{0}].[UnitExponent]
