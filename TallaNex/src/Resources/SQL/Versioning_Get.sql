SELECT Title, Value, SortOrder FROM [{0}].[Versioning] WHERE ProjectId = @ProjectId
ORDER BY CASE Title WHEN 'Stage' THEN 1 WHEN 'Revision' THEN 2 ELSE 3 END
