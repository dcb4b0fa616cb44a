Namespace Schedule
''' <summary>
''' 연결 문자열은 프로그램 설정(My Project\Settings.settings)에서 읽는다.
''' </summary>
Module modConnection
    ''' <summary>
    ''' 예약(tblSchedule)과 설정(tblSettings) DB
    ''' </summary>
    Public Function GetConnectionString() As String
        Return My.Settings.ConnectionString
    End Function

    ''' <summary>
    ''' 환자 기본정보(PbsInf) DB
    ''' </summary>
    Public Function GetConnectionString2() As String
        Return My.Settings.ConnectionString2
    End Function
End Module
End Namespace
