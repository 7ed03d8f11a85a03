' Stand-in for Enterprise Library Data (not served by any package registry here): only the members
' that CYDAFEN's DAL calls. It runs stored procedures for real through the ADO.NET provider that
' the connection string's providerName names (MySqlConnector, registered in Web.config).
Imports System.Configuration
Imports System.Data
Imports System.Data.Common

Public NotInheritable Class DatabaseFactory

    Private Sub New()
    End Sub

    Public Shared Function CreateDatabase(ByVal name As String) As Database
        Dim settings As ConnectionStringSettings = ConfigurationManager.ConnectionStrings(name)
        If settings Is Nothing Then
            Throw New ConfigurationErrorsException("No connection string named '" & name & "'.")
        End If
        Return New Database(settings.ConnectionString, DbProviderFactories.GetFactory(settings.ProviderName))
    End Function

End Class

''' <summary>
''' Here Database is a concrete class built straight from a connection string and provider factory,
''' whereas in Enterprise Library it is abstract and CreateDatabase returns a provider-specific
''' subclass.
''' </summary>
Public Class Database

    Private ReadOnly connectionString As String
    Private ReadOnly factory As DbProviderFactory

    Public Sub New(ByVal connectionString As String, ByVal factory As DbProviderFactory)
        Me.connectionString = connectionString
        Me.factory = factory
    End Sub

    Public Function GetStoredProcCommand(ByVal storedProcedureName As String) As DbCommand
        Dim command As DbCommand = factory.CreateCommand()
        command.CommandType = CommandType.StoredProcedure
        command.CommandText = storedProcedureName
        Return command
    End Function

    Public Sub AddInParameter(ByVal command As DbCommand, ByVal name As String, ByVal dbType As DbType)
        AddInParameter(command, name, dbType, Nothing)
    End Sub

    Public Sub AddInParameter(ByVal command As DbCommand, ByVal name As String, ByVal dbType As DbType, ByVal value As Object)
        AddParameter(command, name, dbType, ParameterDirection.Input, If(value, DBNull.Value))
    End Sub

    Public Sub AddOutParameter(ByVal command As DbCommand, ByVal name As String, ByVal dbType As DbType, ByVal size As Integer)
        AddParameter(command, name, dbType, ParameterDirection.Output, DBNull.Value).Size = size
    End Sub

    Public Function GetParameterValue(ByVal command As DbCommand, ByVal name As String) As Object
        Return command.Parameters(name).Value
    End Function

    ''' <summary>The connection closes when the caller closes the reader.</summary>
    Public Function ExecuteReader(ByVal command As DbCommand) As IDataReader
        command.Connection = OpenConnection()
        Try
            Return command.ExecuteReader(CommandBehavior.CloseConnection)
        Catch
            command.Connection.Close()
            Throw
        End Try
    End Function

    Public Function ExecuteNonQuery(ByVal command As DbCommand) As Integer
        Using connection As DbConnection = OpenConnection()
            command.Connection = connection
            Return command.ExecuteNonQuery()
        End Using
    End Function

    Private Function AddParameter(ByVal command As DbCommand, ByVal name As String, ByVal dbType As DbType, ByVal direction As ParameterDirection, ByVal value As Object) As DbParameter
        Dim parameter As DbParameter = command.CreateParameter()
        parameter.ParameterName = name
        parameter.DbType = dbType
        parameter.Direction = direction
        parameter.Value = value
        command.Parameters.Add(parameter)
        Return parameter
    End Function

    Private Function OpenConnection() As DbConnection
        Dim connection As DbConnection = factory.CreateConnection()
        connection.ConnectionString = connectionString
        connection.Open()
        Return connection
    End Function

End Class
