' Edits two integer settings, setgastro and setcolono, kept in the tblsettings row whose setname
' is '초기값'. On load, that row fills the two text boxes. The button writes the boxes back inside a
' transaction, rereads the row into My.Settings.iSetGastro and iSetColono, and then closes.
Imports System.Data.SqlClient

Namespace Schedule
Public Class frmSettingsEndo
    ''' <summary>
    ''' The update runs first and the settings are then reread. The reread happens even if the
    ''' update was rolled back. The select reads the same 초기값 row that the update writes. The
    ''' form closes in Finally even if reading fails.
    ''' </summary>
    Private Sub btnSetting_Click(sender As Object, e As EventArgs) Handles btnSetting.Click
        Dim queryString As String = "update tblsettings set setgastro = @setgastro, setcolono = @setcolono where setname = '초기값'"
        ' CreateCommand opens and disposes its own connection, so the update is already committed
        ' or rolled back before the select connects.
        CreateCommand(queryString, GetConnectionString())

        Dim selectSQL As String = "select * from tblsettings where setname = '초기값'"

        ' 세팅값 가져오기
        Using connection As New SqlConnection(GetConnectionString)
            Dim selectCMD As New SqlCommand(selectSQL, connection)
            connection.Open()

            Dim dr As SqlDataReader = selectCMD.ExecuteReader
            Try
                While dr.Read

                    ' If no row matches, My.Settings keeps its previous values. If several rows
                    ' match, the last one read wins.
                    My.Settings.iSetGastro = dr("setgastro")
                    My.Settings.iSetColono = dr("setcolono")

                End While
            Finally
                dr.Close()
                Me.Close()
            End Try
        End Using
    End Sub

    Sub CreateCommand(ByVal queryString As String, ByVal connectionString As String)
        Using connection As New SqlConnection(connectionString)

            connection.Open()

            Dim command As SqlCommand = connection.CreateCommand

            Dim transaction As SqlTransaction = connection.BeginTransaction("SettingsTransaction")

            command.Connection = connection
            command.Transaction = transaction

            ' The text is trimmed but not checked. A non-numeric entry fails when the command
            ' runs, inside the Try, and goes down the rollback path.
            command.Parameters.Add("@setGastro", SqlDbType.Int).Value = Trim(txtGastro.Text)
            command.Parameters.Add("@setColono", SqlDbType.Int).Value = Trim(txtColono.Text)

            Try
                command.CommandText = queryString

                command.ExecuteNonQuery()

                transaction.Commit()
                MsgBox("입력되었습니다.")
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "오류")
                Try
                    ' A failing rollback is reported in its own message box instead of escaping
                    ' the handler.
                    transaction.Rollback()
                Catch ex2 As Exception
                    MsgBox(ex2.Message, MsgBoxStyle.Critical, "오류")
                End Try
            End Try
        End Using
    End Sub
    Private Sub frmSettingsEndo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim selectSQL As String = "select setGastro, setColono from tblSettings where setName = '초기값'"
        Dim connection As New SqlConnection(GetConnectionString)
        Dim selectCMD As New SqlCommand(selectSQL, connection)
        connection.Open()

        Dim dr As SqlDataReader = selectCMD.ExecuteReader
        Try
            ' If no '초기값' row exists, the text boxes keep their designer values.
            While dr.Read

                txtGastro.Text = dr("setGastro")
                txtColono.Text = dr("setColono")
            End While
        Finally
            dr.Close()
            connection.Close()
        End Try
    End Sub
End Class
End Namespace
