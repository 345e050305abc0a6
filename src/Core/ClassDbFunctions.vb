Imports System.Configuration
Imports System.IO
Imports System.Web.Hosting
Imports Mono.Data.Sqlite

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>The BLLs' database helper: the SQLite store named "Signature" in web.config.</summary>
    Public Class ClassDbFunctions

        Private Shared _schemaApplied As Boolean

        ''' <summary>Opens the store; the first call after the start creates what App_Data/Schema.sql holds and is missing.</summary>
        Public Function OpenConnection() As SqliteConnection
            Dim connection As New SqliteConnection(ConfigurationManager.ConnectionStrings("Signature").ConnectionString)
            connection.Open()
            If Not _schemaApplied Then
                Using command As New SqliteCommand(File.ReadAllText(HostingEnvironment.MapPath("~/App_Data/Schema.sql")), connection)
                    command.ExecuteNonQuery()
                End Using
                _schemaApplied = True
            End If
            Return connection
        End Function

        ''' <summary>Runs a query whose values are given as @p0, @p1, ... and returns its rows.</summary>
        Public Function GetDataTable(sql As String, ParamArray values() As Object) As DataTable
            Dim table As New DataTable
            Using connection = OpenConnection(), command = CreateCommand(connection, sql, values)
                table.Load(command.ExecuteReader())
            End Using
            Return table
        End Function

        ''' <summary>Runs a statement whose values are given as @p0, @p1, ... and returns the number of rows it changed.</summary>
        Public Function ExecuteNonQuery(sql As String, ParamArray values() As Object) As Integer
            Using connection = OpenConnection(), command = CreateCommand(connection, sql, values)
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Private Function CreateCommand(connection As SqliteConnection, sql As String, values() As Object) As SqliteCommand
            Dim command As New SqliteCommand(sql, connection)
            For index As Integer = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & index, values(index))
            Next
            Return command
        End Function

    End Class

End Namespace
