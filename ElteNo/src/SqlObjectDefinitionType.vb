' Names three kinds of SQL object: table, view and procedure.
Imports DalbeTra.Api
Imports Microsoft.Data.SqlClient

Public Enum SqlObjectDefinitionType
   Table
   View
   Procedure
End Enum
