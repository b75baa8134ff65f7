SELECT CategoryPattern, PropertyPattern, Include FROM [{0}].[AttributeRule] WHERE ProjectId = @ProjectId
