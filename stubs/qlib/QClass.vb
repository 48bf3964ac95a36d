' Stand-in for the outside qlib helper library, which can't be had: only the members that
' WebUploader calls, each on a System.Data.SqlClient connection opened on the string it is given.
' A SqlException reaches the caller.
Imports System.Data
Imports System.Data.SqlClient

Public Class QClass

    ''' <summary>The first column of the first row.</summary>
    Public Function GetScalar(ByVal query As String, ByVal connectionString As String) As Object
        Using cn As New SqlConnection(connectionString), cm As New SqlCommand(query, cn)
            cn.Open()
            Return cm.ExecuteScalar()
        End Using
    End Function

    ''' <summary>All rows, for a grid's DataSource.</summary>
    Public Function getDataGridRows(ByVal query As String, ByVal connectionString As String) As DataTable
        Dim table As New DataTable
        Using adapter As New SqlDataAdapter(query, connectionString)
            adapter.Fill(table)
        End Using
        Return table
    End Function

    ''' <summary>Runs a statement and returns the rows it touched.</summary>
    Public Function CreateCommand(ByVal query As String, ByVal connectionString As String) As Integer
        Using cn As New SqlConnection(connectionString), cm As New SqlCommand(query, cn)
            cn.Open()
            Return cm.ExecuteNonQuery()
        End Using
    End Function
End Class
