Imports System.Configuration
Imports MySqlConnector

Namespace Cylaza.Sysatro.CAS.Core

    ''' <summary>
    ''' The database of the business classes: the connection string "CAS" of the site's
    ''' configuration, and queries that take their values as parameters.
    ''' </summary>
    Friend Module DataAccess

        Friend Function OpenConnection() As MySqlConnection
            Dim connection As New MySqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
            connection.Open()
            Return connection
        End Function

        ''' <summary>
        ''' Runs a query and returns its rows. The values come in pairs: a parameter's name, then its value.
        ''' </summary>
        Friend Function GetDataTable(ByVal sql As String, ByVal ParamArray nameValuePairs() As Object) As DataTable
            Dim table As New DataTable
            Using connection As MySqlConnection = OpenConnection(), command As MySqlCommand = CreateCommand(sql, connection, Nothing, nameValuePairs)
                Using adapter As New MySqlDataAdapter(command)
                    adapter.Fill(table)
                End Using
            End Using
            Return table
        End Function

        ''' <summary>
        ''' Runs a statement inside a transaction, with its values in pairs as GetDataTable takes them.
        ''' </summary>
        Friend Sub Execute(ByVal sql As String, ByVal transaction As MySqlTransaction, ByVal ParamArray nameValuePairs() As Object)
            Using command As MySqlCommand = CreateCommand(sql, transaction.Connection, transaction, nameValuePairs)
                command.ExecuteNonQuery()
            End Using
        End Sub

        Private Function CreateCommand(ByVal sql As String, ByVal connection As MySqlConnection, ByVal transaction As MySqlTransaction, ByVal nameValuePairs() As Object) As MySqlCommand
            Dim command As New MySqlCommand(sql, connection, transaction)
            For index As Integer = 0 To nameValuePairs.Length - 1 Step 2
                command.Parameters.AddWithValue(CStr(nameValuePairs(index)), nameValuePairs(index + 1))
            Next
            Return command
        End Function

    End Module

End Namespace
