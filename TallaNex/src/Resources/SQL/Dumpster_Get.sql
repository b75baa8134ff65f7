SELECT SCHEMA_NAME(schema_id) FROM sys.tables WHERE name = 'Version' ORDER BY create_date
