' Creates SQL Server connections from the application config's "web_garretec" connection string.
Imports System.Configuration
Imports System.Data.SqlClient

Public Module DbConn
    Public DbServername As String = ""
    Public DbDatabasename As String = ""
    Public DbUsername As String = ""
    Public DbPassword As String = ""

    Public Function GetSqlConn() As SqlConnection
        ' Each call returns a new, unopened connection that the caller must open and dispose; a
        ' missing config entry throws NullReferenceException.
        Return New SqlConnection(ConfigurationManager.ConnectionStrings("web_garretec").ConnectionString)
    End Function
End Module
