Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>Runs parameterized SQL on the PostgreSQL database of the "CAS" connection string.
    ''' Parameters come as name, value pairs; Nothing is sent as NULL.</summary>
    Public Class DataAccess

        ''' <summary>
        ''' Each call opens a new connection, and the caller owns it: GetTable, Execute, Scalar and
        ''' SaveEditDischargeDiagnosis all dispose it through Using.
        ''' </summary>
        Public Shared Function Open() As NpgsqlConnection
            Dim cn As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
            cn.Open()
            Return cn
        End Function

        Public Shared Function Command(ByVal cn As NpgsqlConnection, ByVal sql As String, ByVal ParamArray args() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, cn)
            For i As Integer = 0 To args.Length - 1 Step 2
                cmd.Parameters.AddWithValue(CStr(args(i)), If(args(i + 1), DBNull.Value))
            Next
            Return cmd
        End Function

        Public Shared Function GetTable(ByVal sql As String, ByVal ParamArray args() As Object) As DataTable
            Dim dt As New DataTable
            ' The adapter runs on the connection Open already opened, and both are disposed once
            ' Fill has copied the rows into dt.
            Using cn As NpgsqlConnection = Open(), da As New NpgsqlDataAdapter(Command(cn, sql, args))
                da.Fill(dt)
            End Using
            Return dt
        End Function

        Public Shared Function Execute(ByVal sql As String, ByVal ParamArray args() As Object) As Integer
            Using cn As NpgsqlConnection = Open(), cmd As NpgsqlCommand = Command(cn, sql, args)
                ' Returning from inside Using still disposes the command and connection after
                ' ExecuteNonQuery has given the affected row count.
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Shared Function Scalar(ByVal sql As String, ByVal ParamArray args() As Object) As Object
            Using cn As NpgsqlConnection = Open(), cmd As NpgsqlCommand = Command(cn, sql, args)
                ' ExecuteScalar gives the first column of the first row. It gives Nothing when
                ' there is no row and DBNull when the value is NULL, so callers wrap it in If or
                ' Convert.
                Return cmd.ExecuteScalar()
            End Using
        End Function

    End Class
End Namespace
