' Lists the current patient's upcoming reservations and lets the user either start a new
' reservation for the same patient or load one reservation back into the main form for editing.
' Load queries by the chart number typed on the main form and binds the rows to the grid. Both
' paths first run PreInputPatInfo and PreInputScheduleBox, which lock the patient fields and reset
' every exam control to an unreserved state. They then set which of insert, update and delete
' apply, and close this form. The main form's hidden label ends up holding either the loaded
' SchNum or empty text.
Namespace Schedule
Public Class frmSchedule

#Region "폼 로드"
    Private Sub frmSchedule_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '데이터 조회
        Dim con = New CDB(GetConnectionString())
        Dim dt As DataTable
        ' Keeps only rows with at least one exam still to come. Style 23 gives today as
        ' yyyy-mm-dd, so an exam dated today still counts. Endoscopy counts when its YN is not 3,
        ' and ultrasound or first exam counts when any of its flags is 'true'. Apostrophes in the
        ' chart number are doubled, and the newest SchNum is listed first.
        Dim sql = "select * from tblSchedule where " _
                  & "(ChtNum = '" & Replace(Trim(frmMain.txtChtNum.Text), "'", "''") & "') and (" _
                  & "(GastroDate >= Convert(varchar(10),Getdate(),23) and GastroYN <> 3) or " _
                  & "(ColonoDate >= Convert(varchar(10),Getdate(),23) and ColonoYN <> 3) or " _
                  & "(SonoDate >= Convert(varchar(10),Getdate(),23) and (SonoCarotid = 'true' or SonoThyroid = 'true' or SonoEcho = 'true' or SonoBreast = 'true' or SonoAbd = 'true' or SonoPubic = 'true' or SonoPros = 'true' or SonoLiver = 'true' or SonoEtc = 'true')) or " _
                  & "(FirstDate >= Convert(varchar(10),Getdate(),23) and (FirstCXR = 'true' or FirstMAMMO = 'true' or FirstPAP = 'true' or FirstSOB = 'true' or FirstTExam = 'true' or FirstEpl = 'true')))" _
                  & " order by SchNum DESC"

        Try
            dt = con.GetDataTable(sql)

            ' DataTable을 Grid View에 연결
            dgvMultiSchedule.DataSource = dt
        Catch
            ' A failure in either the query or the binding only shows this message, and the grid
            ' is left unbound.
            MsgBox("관리자에게 연락이 필요합니다.")
        End Try
    End Sub

    Private Sub btnOther_Click(sender As Object, e As EventArgs) Handles btnOther.Click
        ' 같은 환자로 새 예약을 받도록 메인 화면을 비우고 목록을 닫는다
        PreInputPatInfo()
        PreInputScheduleBox()
        PreInputButton()
        Me.Close()
    End Sub
#End Region

#Region "사전 입력"

    ''' <summary>
    ''' Clearing lblHidden drops any previously loaded SchNum. The double-click handler sets it
    ''' again afterwards, so this call must come before that assignment.
    ''' </summary>
    Private Sub PreInputPatInfo()
        ' 차트번호, 성명, 주민번호, 성별, 나이 입력 비활성화
        frmMain.lblHidden.Text = ""
        frmMain.txtChtNum.Enabled = False
        frmMain.txtName.Enabled = False
        frmMain.txtResNum.Enabled = False
        frmMain.txtGender.Enabled = False
        frmMain.txtAge.Enabled = False

        ' 핸드폰번호 활성화
        frmMain.txtHphNum.Enabled = True

        ' 주소 비활성화
        frmMain.txtAddr.Enabled = False

        ' 조회일자 설정
        frmMain.dtpView.Value = Today
    End Sub
    ''' <summary>
    ''' Puts every exam group into its "not reserved" state: radios on No, dates on today and
    ''' disabled, time and su blank, ji on "비지정", and checkboxes unchecked but enabled. The
    ''' double-click handler later re-enables only the controls of exams that are actually reserved.
    ''' </summary>
    Private Sub PreInputScheduleBox()
        ' 내시경(초음파 영역 2개) 라디오버튼 비활성화 해제
        ' 내시경(초음파 영역 2개) 기본날짜
        ' 내시경(초음파 영역 2개) 시간 빈칸 잠금 활성화
        ' 내시경(초음파 영역 2개) 수수 빈칸 잠금 활성화
        ' 내시경(초음파 영역 2개) 지정 활성화 해제
        frmMain.rdbGastNo.Checked = True
        frmMain.rdbGastGum.Enabled = True
        frmMain.rdbGastNGum.Enabled = True
        frmMain.rdbGastNo.Enabled = True
        frmMain.dtpGast.Value = Today
        frmMain.dtpGast.Enabled = False
        frmMain.cmbGast1Time.Text = ""
        frmMain.cmbGast1Time.Enabled = False
        frmMain.cmbGast1Su.Text = ""
        frmMain.cmbGast1Su.Enabled = False
        frmMain.cmbGast1Ji.Text = "비지정"
        frmMain.cmbGast1Ji.Enabled = False
        frmMain.rdbColoNo.Checked = True
        frmMain.rdbColoGum.Enabled = True
        frmMain.rdbColoNGum.Enabled = True
        frmMain.rdbColoNo.Enabled = True
        frmMain.dtpColo.Value = Today
        frmMain.dtpColo.Enabled = False
        frmMain.cmbColo1Time.Text = ""
        frmMain.cmbColo1Time.Enabled = False
        frmMain.cmbColo1Su.Text = ""
        frmMain.cmbColo1Su.Enabled = False
        frmMain.cmbColo1Ji.Text = "비지정"
        frmMain.cmbColo1Ji.Enabled = False

        ' 초음파 선택항목 비활성화 해제
        frmMain.chbCarotid.Checked = False
        frmMain.chbCarotid.Enabled = True
        frmMain.chbThyroid.Checked = False
        frmMain.chbThyroid.Enabled = True
        frmMain.chbEcho.Checked = False
        frmMain.chbEcho.Enabled = True
        frmMain.chbBreast.Checked = False
        frmMain.chbBreast.Enabled = True
        frmMain.chbAbd.Checked = False
        frmMain.chbAbd.Enabled = True
        frmMain.chbPubic.Checked = False
        frmMain.chbPubic.Enabled = True
        frmMain.chbPros.Checked = False
        frmMain.chbPros.Enabled = True
        frmMain.chbLiver.Checked = False
        frmMain.chbLiver.Enabled = True
        frmMain.chbEtc.Checked = False
        frmMain.chbEtc.Enabled = True
        frmMain.txtEtc.Text = ""
        frmMain.txtEtc.Enabled = False

        ' 초음파 기본 날짜
        ' 초음파 시간 지정 해제
        frmMain.dtpSono.Value = Today
        frmMain.dtpSono.Enabled = False
        frmMain.cmbSonoTime.Text = ""
        frmMain.cmbSonoTime.Enabled = False
        ' This fixed default room is replaced only when a loaded reservation has an ultrasound
        ' flag set.
        frmMain.cmbSonoRoom.Text = "1초음파실"
        frmMain.cmbSonoRoom.Enabled = False

        ' 1차검진 세부항목 비활성화 해제
        frmMain.chbCXR.Checked = False
        frmMain.chbCXR.Enabled = True
        frmMain.chbMAMMO.Checked = False
        frmMain.chbMAMMO.Enabled = True
        frmMain.chbPAP.Checked = False
        frmMain.chbPAP.Enabled = True
        frmMain.chbSOB.Checked = False
        frmMain.chbSOB.Enabled = True
        frmMain.chbTExam.Checked = False
        frmMain.chbTExam.Enabled = True
        frmMain.chbEpl.Checked = False
        frmMain.chbEpl.Enabled = True

        ' 1차검진 기본날짜 (시간은 원래 text가 기본값)
        frmMain.dtpFirst.Value = Today
        frmMain.dtpFirst.Enabled = False
    End Sub

    ''' <summary>
    ''' This is the new-reservation button state; the double-click handler sets the exact opposite.
    ''' </summary>
    Private Sub PreInputButton()
        frmMain.btnClear.Enabled = True
        frmMain.btnIns.Enabled = True
        frmMain.btnDel.Enabled = False
        frmMain.btnUpdate.Enabled = False
    End Sub

#End Region

    Private Sub dgvMultiSchedule_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvMultiSchedule.CellDoubleClick
        ' Header clicks give RowIndex -1, and the new-row placeholder has no bound DataRow, so
        ' both are ignored.
        If e.RowIndex < 0 OrElse dgvMultiSchedule.Rows(e.RowIndex).IsNewRow Then
            Exit Sub
        End If
        ' 선택한 예약(SchNum) 불러오기 : 환자 정보는 잠그고, 빈 화면에서 예약된 검사만 채운다
        Dim dr As DataRow = CType(dgvMultiSchedule.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
        PreInputPatInfo()
        PreInputScheduleBox()
        ' A non-empty lblHidden marks the main form as holding this existing reservation.
        frmMain.lblHidden.Text = dr("SchNum")

        ' 내시경 : 1 검진, 2 일반, 3 미예약
        If dr("GastroYN") = 1 Or dr("GastroYN") = 2 Then
            ' Only 1 or 2 reach here, so exactly one of the two radios gets checked. A value of 3
            ' leaves rdbGastNo checked from the reset.
            frmMain.rdbGastGum.Checked = (dr("GastroYN") = 1)
            frmMain.rdbGastNGum.Checked = (dr("GastroYN") = 2)
            ' Sumyeon and Jijeong are stored as item indexes, so the order of the combo items must
            ' match the stored numbers; for example, a stored 0 shows the first item.
            frmMain.cmbGast1Su.Text = frmMain.cmbGast1Su.Items(dr("GastroSumyeon"))
            frmMain.cmbGast1Ji.Text = frmMain.cmbGast1Ji.Items(dr("GastroJijeong"))
            frmMain.dtpGast.Value = dr("GastroDate")
            ' Example: a stored "09:30:02" becomes "09시30분-2".
            frmMain.cmbGast1Time.Text = ToTimeText(dr("GastroTime"))
        End If
        If dr("ColonoYN") = 1 Or dr("ColonoYN") = 2 Then
            frmMain.rdbColoGum.Checked = (dr("ColonoYN") = 1)
            frmMain.rdbColoNGum.Checked = (dr("ColonoYN") = 2)
            frmMain.cmbColo1Su.Text = frmMain.cmbColo1Su.Items(dr("ColonoSumyeon"))
            frmMain.cmbColo1Ji.Text = frmMain.cmbColo1Ji.Items(dr("ColonoJijeong"))
            frmMain.dtpColo.Value = dr("ColonoDate")
            frmMain.cmbColo1Time.Text = ToTimeText(dr("ColonoTime"))
        End If

        ' 초음파
        frmMain.chbCarotid.Checked = dr("SonoCarotid")
        frmMain.chbThyroid.Checked = dr("SonoThyroid")
        frmMain.chbEcho.Checked = dr("SonoEcho")
        frmMain.chbBreast.Checked = dr("SonoBreast")
        frmMain.chbAbd.Checked = dr("SonoAbd")
        frmMain.chbPubic.Checked = dr("SonoPubic")
        frmMain.chbPros.Checked = dr("SonoPros")
        frmMain.chbLiver.Checked = dr("SonoLiver")
        frmMain.chbEtc.Checked = dr("SonoEtc")
        If frmMain.chbEtc.Checked = True Then
            ' SonoEtcNam is read only when the Etc flag is set; otherwise txtEtc stays blank from
            ' the reset.
            frmMain.txtEtc.Text = dr("SonoEtcNam")
        End If
        ' When no ultrasound flag is set, the date, time and room keep their reset values of
        ' today, blank and "1초음파실".
        Dim bSono As Boolean = dr("SonoCarotid") Or dr("SonoThyroid") Or dr("SonoEcho") Or dr("SonoBreast") Or dr("SonoAbd") Or dr("SonoPubic") Or dr("SonoPros") Or dr("SonoLiver") Or dr("SonoEtc")
        If bSono Then
            frmMain.dtpSono.Value = dr("SonoDate")
            frmMain.cmbSonoTime.Text = ToTimeText(dr("SonoTime"))
            frmMain.cmbSonoRoom.Text = frmMain.cmbSonoRoom.Items(dr("SonoRoom"))
        End If

        ' 1차검진
        frmMain.chbCXR.Checked = dr("FirstCXR")
        frmMain.chbMAMMO.Checked = dr("FirstMAMMO")
        frmMain.chbPAP.Checked = dr("FirstPAP")
        frmMain.chbSOB.Checked = dr("FirstSOB")
        frmMain.chbTExam.Checked = dr("FirstTExam")
        frmMain.chbEpl.Checked = dr("FirstEpl")
        Dim bFirst As Boolean = dr("FirstCXR") Or dr("FirstMAMMO") Or dr("FirstPAP") Or dr("FirstSOB") Or dr("FirstTExam") Or dr("FirstEpl")
        If bFirst Then
            frmMain.dtpFirst.Value = dr("FirstDate")
        End If

        ' These run only after every exam field holds the loaded values.
        frmMain.ViewTable()
        frmMain.CurrentTable()

        ' 예약된 검사만 수정할 수 있게 활성화 (시간은 표에서 고름)
        frmMain.dtpGast.Enabled = Not frmMain.rdbGastNo.Checked
        frmMain.cmbGast1Su.Enabled = Not frmMain.rdbGastNo.Checked
        frmMain.cmbGast1Ji.Enabled = Not frmMain.rdbGastNo.Checked
        frmMain.dtpColo.Enabled = Not frmMain.rdbColoNo.Checked
        frmMain.cmbColo1Su.Enabled = Not frmMain.rdbColoNo.Checked
        frmMain.cmbColo1Ji.Enabled = Not frmMain.rdbColoNo.Checked
        frmMain.txtEtc.Enabled = frmMain.chbEtc.Checked
        frmMain.dtpSono.Enabled = bSono
        frmMain.cmbSonoRoom.Enabled = bSono
        frmMain.dtpFirst.Enabled = bFirst

        ' 조회일자 : 예약된 검사 중 가장 이른 날짜
        Dim dView As Date = Date.MaxValue
        If frmMain.rdbGastNo.Checked = False Then dView = frmMain.dtpGast.Value
        If frmMain.rdbColoNo.Checked = False And frmMain.dtpColo.Value < dView Then dView = frmMain.dtpColo.Value
        If bSono And frmMain.dtpSono.Value < dView Then dView = frmMain.dtpSono.Value
        If bFirst And frmMain.dtpFirst.Value < dView Then dView = frmMain.dtpFirst.Value
        If dView <> Date.MaxValue Then frmMain.dtpView.Value = dView

        ' 불러온 예약은 수정, 삭제만 가능
        frmMain.btnClear.Enabled = True
        ' This is the inverse of PreInputButton, so a loaded reservation can be updated or deleted
        ' but not inserted again.
        frmMain.btnIns.Enabled = False
        frmMain.btnDel.Enabled = True
        frmMain.btnUpdate.Enabled = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' 저장된 시간 "HH:MM:0N"을 "HH시MM분-N"으로 바꾼다.
    ''' </summary>
    Private Function ToTimeText(ByVal t As Object) As String
        ' Mid is 1-based, so positions 1-2 give the hour and 4-5 the minute. Position 8 is the
        ' last digit of the third field. A shorter string just yields shorter or empty pieces.
        Return Mid(t.ToString, 1, 2) & "시" & Mid(t.ToString, 4, 2) & "분-" & Mid(t.ToString, 8, 1)
    End Function
End Class
End Namespace
