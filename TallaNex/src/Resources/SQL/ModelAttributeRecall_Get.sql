SELECT s.Category, s.Property FROM [{0}].[AttributeStatistics] s
WHERE s.ModelId = @ModelId AND s.InclusionStatus IN ('NotIncluded', 'Exluded')
    AND NOT EXISTS (SELECT 1 FROM [{0}].[AttributeRule] r WHERE r.ProjectId = s.ProjectId AND r.Include = 0
        AND ((s.Category LIKE r.CategoryPattern AND (ISNULL(r.PropertyPattern, '') = '' OR s.Property LIKE r.PropertyPattern))
        OR (ISNULL(r.CategoryPattern, '') = '' AND s.Property LIKE r.PropertyPattern)))
    AND (NOT EXISTS (SELECT 1 FROM [{0}].[AttributeRule] r WHERE r.ProjectId = s.ProjectId AND r.Include = 1)
        OR EXISTS (SELECT 1 FROM [{0}].[AttributeRule] r WHERE r.ProjectId = s.ProjectId AND r.Include = 1
        AND ((s.Category LIKE r.CategoryPattern AND (ISNULL(r.PropertyPattern, '') = '' OR s.Property LIKE r.PropertyPattern))
        OR (ISNULL(r.CategoryPattern, '') = '' AND s.Property LIKE r.PropertyPattern))))
