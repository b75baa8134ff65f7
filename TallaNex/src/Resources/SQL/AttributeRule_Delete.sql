DELETE FROM [{0}].[AttributeRule]
WHERE ProjectId = @ProjectId AND Include = @Include AND CategoryPattern = @CategoryPattern AND PropertyPattern = @PropertyPattern
