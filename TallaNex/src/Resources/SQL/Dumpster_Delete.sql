DECLARE @sql nvarchar(max) = N'';
SELECT @sql += N'DROP TABLE ' + QUOTENAME(@TargetSchema) + N'.' + QUOTENAME(name) + N';' FROM sys.tables WHERE schema_id = SCHEMA_ID(@TargetSchema);
SET @sql += N'DROP SCHEMA ' + QUOTENAME(@TargetSchema) + N';';
EXEC sp_executesql @sql;
