Imports MySql.Data.MySqlClient

''' <summary>
''' The company database the menu program hands this DLL, and the query helper the form uses.
''' </summary>
Public Module DBFunctions
    Public dsnCompType As String
    Public dsnCompStr As String

    ''' <summary>
    ''' Runs a query on MySQL/MariaDB, with the values of its @-named parameters, and returns its
    ''' rows behind a sequence column rowid (1, 2, 3, ...), which comes first.
    ''' </summary>
    Public Function getdataseq(ByVal sCompType As String, ByVal sCompStr As String, ByVal sQuery As String, ByVal ParamArray sParams() As MySqlParameter) As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("rowid", GetType(Integer))
        Using conn As New MySqlConnection(sCompStr)
            Using da As New MySqlDataAdapter(sQuery, conn)
                da.SelectCommand.Parameters.AddRange(sParams)
                da.Fill(dt)
            End Using
        End Using
        For i As Integer = 0 To dt.Rows.Count - 1
            dt.Rows(i).Item("rowid") = i + 1
        Next
        Return dt
    End Function
End Module
