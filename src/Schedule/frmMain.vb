Namespace Schedule
''' <summary>
''' 시작 화면. 성명, 핸드폰번호, 주민번호로 환자를 찾아 예약을 불러오고, 조회일자의 예약과
''' 환자의 예약 현황을 보여 준다.
''' </summary>
Public Class frmMain

#Region "폼 로드"
    ''' <summary>
    ''' Fills dgvView once at startup for the date dtpView starts with; later changes of that date
    ''' refresh it through dtpView_ValueChanged.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ViewTable()
    End Sub
#End Region

#Region "환자 조회"
    ' 성명 입력 후 Enter : 환자 조회 (frmCheck 가 성명을 읽음)
    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Marking the key as handled keeps Enter from reaching the text box as a key press, so
            ' only the search window reacts.
            e.SuppressKeyPress = True
            ' Show is not modal, so this handler returns at once and frmMain stays usable while
            ' the default frmCheck instance is open.
            frmCheck.Show()
        End If
    End Sub

    ' 핸드폰번호 입력 후 Enter : 핸드폰번호 검색
    Private Sub txtHphNum_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHphNum.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            ' Same pattern as the name search, using the default frmCheckPhn instance.
            frmCheckPhn.Show()
        End If
    End Sub

    ' 주민번호 앞자리 입력 후 Enter : 주민번호 검색
    Private Sub txtResNum_KeyDown(sender As Object, e As KeyEventArgs) Handles txtResNum.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            ' Same pattern again, with the default frmCheckResNum instance.
            frmCheckResNum.Show()
        End If
    End Sub
#End Region

#Region "설정"
    Private Sub btnSettings_Click(sender As Object, e As EventArgs) Handles btnSettings.Click
        ' Non-modal default instance; the settings form saves and closes itself.
        frmSettingsEndo.Show()
    End Sub
#End Region

#Region "예약 목록"
    Private Sub dtpView_ValueChanged(sender As Object, e As EventArgs) Handles dtpView.ValueChanged
        ' Also fires when other code moves dtpView to a loaded booking's date, so the day list
        ' follows whichever booking was opened.
        ViewTable()
    End Sub

    ''' <summary>
    ''' 조회일자(dtpView)에 잡힌 예약
    ''' </summary>
    Public Sub ViewTable()
        ' Each call opens its own CDB and closes it at the end, so no connection is shared between
        ' refreshes.
        Dim db As New CDB(GetConnectionString())
        ' 예약된 검사의 시간만 보인다
        Dim sql As String = "select SchNum, ChtNum, " _
                  & "case when GastroYN <> 3 and GastroDate >= @dayFrom and GastroDate < @dayTo then GastroTime else '' end as GastroTime, " _
                  & "case when ColonoYN <> 3 and ColonoDate >= @dayFrom and ColonoDate < @dayTo then ColonoTime else '' end as ColonoTime, " _
                  & "case when " & SonoBooked & " and SonoDate >= @dayFrom and SonoDate < @dayTo then SonoTime else '' end as SonoTime, " _
                  & "case when " & FirstBooked & " and FirstDate >= @dayFrom and FirstDate < @dayTo then 'O' else '' end as FirstExam " _
                  & "from tblSchedule where " _
                  & "(GastroDate >= @dayFrom and GastroDate < @dayTo and GastroYN <> 3) or " _
                  & "(ColonoDate >= @dayFrom and ColonoDate < @dayTo and ColonoYN <> 3) or " _
                  & "(SonoDate >= @dayFrom and SonoDate < @dayTo and " & SonoBooked & ") or " _
                  & "(FirstDate >= @dayFrom and FirstDate < @dayTo and " & FirstBooked & ")" _
                  & " order by SchNum"
        ' The day is the half-open range from @dayFrom up to but not including @dayTo, so a time
        ' of 23:59 on the chosen date matches and 00:00 on the next day does not. The WHERE keeps
        ' a row if any of its four exams falls on that day. Each CASE blanks the exams in that row
        ' that are on other days or not booked; e.g. a row with gastroscopy today and colonoscopy
        ' next week shows only GastroTime. A YN value of 3 counts as not booked.
        dgvView.DataSource = db.GetDataTable(sql,
            New SqlClient.SqlParameter("@dayFrom", dtpView.Value.Date),
            New SqlClient.SqlParameter("@dayTo", dtpView.Value.Date.AddDays(1)))
        ' Headers are set by position, so they depend on the select order SchNum, ChtNum, the
        ' three times, FirstExam; adding or moving a select column shifts every header after it.
        dgvView.Columns(0).HeaderText = "예약번호"
        dgvView.Columns(1).HeaderText = "차트번호"
        dgvView.Columns(2).HeaderText = "위내시경"
        dgvView.Columns(3).HeaderText = "대장내시경"
        dgvView.Columns(4).HeaderText = "초음파"
        dgvView.Columns(5).HeaderText = "1차검진"
        ' SqlDataAdapter.Fill opens a closed connection itself and closes it again, so this Close
        ' only matters if the connection was left open.
        db.close()
    End Sub

    ''' <summary>
    ''' 불러온 환자(txtChtNum)의 오늘 이후 예약 현황
    ''' </summary>
    Public Sub CurrentTable()
        Dim db As New CDB(GetConnectionString())
        Dim sql As String = "select SchNum, " _
                  & "case when GastroYN <> 3 then Convert(varchar(10), GastroDate, 23) else '' end as GastroDate, GastroTime, " _
                  & "case when ColonoYN <> 3 then Convert(varchar(10), ColonoDate, 23) else '' end as ColonoDate, ColonoTime, " _
                  & "case when " & SonoBooked & " then Convert(varchar(10), SonoDate, 23) else '' end as SonoDate, SonoTime, " _
                  & "case when " & FirstBooked & " then Convert(varchar(10), FirstDate, 23) else '' end as FirstDate " _
                  & "from tblSchedule where ChtNum = @ChtNum and (" _
                  & "(GastroDate >= @today and GastroYN <> 3) or " _
                  & "(ColonoDate >= @today and ColonoYN <> 3) or " _
                  & "(SonoDate >= @today and " & SonoBooked & ") or " _
                  & "(FirstDate >= @today and " & FirstBooked & "))" _
                  & " order by SchNum DESC"
        ' @today is midnight of the current date, so bookings earlier today still count as
        ' upcoming. The CASE columns turn each date into yyyy-mm-dd text (style 23) and blank the
        ' dates of exams that are not booked, and the highest booking number comes first.
        dgvCurrent.DataSource = db.GetDataTable(sql,
            New SqlClient.SqlParameter("@ChtNum", Trim(txtChtNum.Text)),
            New SqlClient.SqlParameter("@today", Date.Today))
        ' The eight headers follow the select list: the booking number, then a date and its time
        ' for each exam, and FirstDate has no time column.
        dgvCurrent.Columns(0).HeaderText = "예약번호"
        dgvCurrent.Columns(1).HeaderText = "위내시경"
        dgvCurrent.Columns(2).HeaderText = "시간"
        dgvCurrent.Columns(3).HeaderText = "대장내시경"
        dgvCurrent.Columns(4).HeaderText = "시간"
        dgvCurrent.Columns(5).HeaderText = "초음파"
        dgvCurrent.Columns(6).HeaderText = "시간"
        dgvCurrent.Columns(7).HeaderText = "1차검진"
        db.close()
    End Sub

    ' 초음파, 1차검진은 항목이 하나라도 선택되어야 예약이다
    Private Const SonoBooked As String = "(SonoCarotid = 1 or SonoThyroid = 1 or SonoEcho = 1 or SonoBreast = 1 or SonoAbd = 1 or SonoPubic = 1 or SonoPros = 1 or SonoLiver = 1 or SonoEtc = 1)"
    ''' <summary>
    ''' Both conditions are pasted into the SQL text rather than passed as parameters. They are
    ''' fixed column tests with no user input. An exam with none of its items set to 1 is ignored
    ''' even if its date is set.
    ''' </summary>
    Private Const FirstBooked As String = "(FirstCXR = 1 or FirstMAMMO = 1 or FirstPAP = 1 or FirstSOB = 1 or FirstTExam = 1 or FirstEpl = 1)"
#End Region

End Class
End Namespace
