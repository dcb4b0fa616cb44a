Namespace Schedule
''' <summary>
''' DB 연결 하나로 조회문을 실행해 DataTable로 돌려준다.
''' </summary>
Public Class CDB
    Private con As SqlClient.SqlConnection

    Public Sub New(ByVal connectionString As String)
        con = New SqlClient.SqlConnection(connectionString)
    End Sub

    ''' <summary>
    ''' 조회 결과를 select 목록 순서대로 담는다. 값은 매개변수로 넘긴다.
    ''' </summary>
    Public Function GetDataTable(ByVal sql As String, ByVal ParamArray params() As SqlClient.SqlParameter) As DataTable
        Dim dt As New DataTable
        Using da As New SqlClient.SqlDataAdapter(sql, con)
            da.SelectCommand.Parameters.AddRange(params)
            da.Fill(dt)
        End Using
        Return dt
    End Function

    Public Sub close()
        con.Close()
    End Sub
End Class
End Namespace
