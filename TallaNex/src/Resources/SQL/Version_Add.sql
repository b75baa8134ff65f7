INSERT INTO [{0}].[Version] (SchemaVersion, MinAppVersion) VALUES ('{1}', '{2}');
