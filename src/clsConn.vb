Namespace clsConn

    Public Class clsConn

        Public ConnString As String
        Public ErrMsg As String

        ''' <summary>
        ''' Opens the connection before returning it, so the caller owns it and must dispose it.
        ''' </summary>
        Public Function ConnSQL() As SqlClient.SqlConnection
            ConnSQL = New SqlClient.SqlConnection(ConnString)
            ConnSQL.Open()
        End Function

        ''' <summary>
        ''' Expects an already open connection, such as one from ConnSQL; the reader uses that
        ''' connection until both are disposed.
        ''' </summary>
        Public Function GetDR(ByVal cSQL As String, ByVal cn As SqlClient.SqlConnection) As SqlClient.SqlDataReader
            Dim cmd As New SqlClient.SqlCommand(cSQL, cn)
            GetDR = cmd.ExecuteReader()
        End Function

        Public Function ExecSQL(ByVal cSQL As String) As Boolean
            Try
                Using cn As SqlClient.SqlConnection = ConnSQL()
                    Dim cmd As New SqlClient.SqlCommand(cSQL, cn)
                    cmd.ExecuteNonQuery()
                End Using
                ExecSQL = True
            Catch ex As Exception
                ErrMsg = ex.Message
                ExecSQL = False
            End Try
        End Function

    End Class

End Namespace
