' Looks up patients whose PbsResNum starts with the typed text, lists them in a grid, and on a
' double-click copies the chosen patient and their upcoming schedule into frmMain. Load, the
' search button and Enter all run the same prefix query. The double-click then rereads PbsInf by
' chart number and reads tblSchedule through the other connection. The number of schedule rows
' picks the path: none resets frmMain for a new entry, one fills frmMain in edit mode, and more
' than one opens frmSchedule. FormClosing reads iClosingState to either clear and unlock or lock
' frmMain's identity fields, so the double-click sets it before calling Close.
Namespace Schedule
Public Class frmCheckResNum
    ''' <summary>
    ''' Read only by FormClosing to choose between clearing and locking frmMain's patient fields.
    ''' Load and every search put it back to 0, and only the double-click handler sets it, just
    ''' before it closes the form.
    ''' </summary>
    Dim iClosingState As Integer
    Private Sub frmCheckResNum_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        iClosingState = 0 ' 1이면 CellDoubleClick 된것임

        dgvCheck.SelectionMode = DataGridViewSelectionMode.FullRowSelect '행의 모든열 선택

        ' Seeds the local box with frmMain's text so that later searches start from the same
        ' prefix the first query used.
        txtResNum.Text = frmMain.txtResNum.Text
        Dim CheckResNum As New CDB(GetConnectionString2) '2번째 db연결
        Dim xdtb3 As DataTable
        Dim strQuery2 As String

        ' This is a prefix match: SQL Server joins the typed text to '%', so "123" matches every
        ' PbsResNum starting with 123, and an empty box matches all rows. Doubling single quotes
        ' keeps a quote typed by the user inside the string literal. Rows come back in descending
        ' PbsResNum order.
        strQuery2 = "select PbsChtNum, PbsPatNam, PbsResNum from PbsInf where PbsResNum like '" _
            & Replace(Trim(frmMain.txtResNum.Text), "'", "''") & "' + '%'" _
            & " order by PbsResNum DESC"
        xdtb3 = CheckResNum.GetDataTable(strQuery2)
        dgvCheck.DataSource = xdtb3

        ' Headers are set by position, so they depend on the column order of the select above.
        ' Reordering that select would mislabel the grid.
        dgvCheck.Columns(0).HeaderText = "차트번호"
        dgvCheck.Columns(1).HeaderText = "성명"
        dgvCheck.Columns(2).HeaderText = "주민번호"
        ' The grid keeps showing xdtb3 after this, because the rows sit in the returned in-memory
        ' DataTable.
        CheckResNum.close()

        txtResNum.Focus()
    End Sub

    ''' <summary>
    ''' Runs the same query as Load, but reads this form's own box. Enter in that box also arrives
    ''' here through PerformClick.
    ''' </summary>
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        iClosingState = 0 ' 1이면 CellDoubleClick 된것임
        dgvCheck.SelectionMode = DataGridViewSelectionMode.FullRowSelect '행의 모든열 선택

        Dim CheckResNum As New CDB(GetConnectionString2) '2번째 db연결
        Dim xdtb3 As DataTable
        Dim strQuery2 As String

        strQuery2 = "select PbsChtNum, PbsPatNam, PbsResNum from PbsInf where PbsResNum like '" _
            & Replace(Trim(txtResNum.Text), "'", "''") & "' + '%'" _
            & " order by PbsResNum DESC"
        xdtb3 = CheckResNum.GetDataTable(strQuery2)
        dgvCheck.DataSource = xdtb3

        dgvCheck.Columns(0).HeaderText = "차트번호"
        dgvCheck.Columns(1).HeaderText = "성명"
        dgvCheck.Columns(2).HeaderText = "주민번호"

        CheckResNum.close()
    End Sub

    ''' <summary>
    ''' Runs on every close, including the Close call at the end of the double-click handler.
    ''' Without a pick, the three identity fields on frmMain are emptied and reopened for typing.
    ''' After a pick they stay filled and become read-only.
    ''' </summary>
    Private Sub frmCheckResNum_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        If iClosingState = 0 Then
            frmMain.txtName.Text = ""
            frmMain.txtChtNum.Text = ""
            frmMain.txtResNum.Text = ""
            frmMain.txtName.Enabled = True
            frmMain.txtChtNum.Enabled = True
            frmMain.txtResNum.Enabled = True
        Else
            frmMain.txtName.Enabled = False
            frmMain.txtChtNum.Enabled = False
            frmMain.txtResNum.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Picks the patient in the clicked row. It reloads their PbsInf record and copies it into
    ''' frmMain, then looks for upcoming bookings in tblSchedule. It sets frmMain up to match before
    ''' closing this form.
    ''' </summary>
    Private Sub dgvCheck_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvCheck.CellDoubleClick
        Dim iLenChtNum, iSch As Integer
        Dim VacNum As String = ""

        ' A double-click on the header picks nobody.
        If e.RowIndex < 0 Then
            Exit Sub
        End If

        ' Set before any lookup, so the closing handler locks frmMain's fields even if the loads
        ' below fail.
        iClosingState = 1

        ' PbsChtNum is compared as a 14-character value right-aligned with leading spaces: a
        ' trimmed chart number "12345" (length 5) gets 9 spaces. At 14 or more characters the loop
        ' runs zero times and no padding is added.
        iLenChtNum = Len(Trim(dgvCheck.Rows(e.RowIndex).Cells(0).Value))
        For i As Integer = 1 To (14 - iLenChtNum)
            VacNum = VacNum & " "
        Next
        Dim strquery As String
        Dim GetNamDB As CDB
        Dim xdtb As DataTable
        ' Rereads the record by padded chart number so that address and phone, which the grid
        ' query does not select, come along.
        strquery = "select PbsChtNum, PbsPatNam, PbsResNum, PbsDtlAdr, PbsCelPhn from PbsInf where PbsChtNum = '" + VacNum + Replace(Trim(dgvCheck.Rows(e.RowIndex).Cells(0).Value), "'", "''") + "'" + " order by PbsResNum DESC"
        GetNamDB = New CDB(GetConnectionString2)
        xdtb = GetNamDB.GetDataTable(strquery)

        ' If the patient row is missing or a field other than phone and address is DBNull, the
        ' message shows and the name is blanked. Fields set before the failure keep their values.
        Try
            frmMain.txtChtNum.Text = xdtb.Rows(0)("PbsChtNum")
            frmMain.txtName.Text = xdtb.Rows(0)("PbsPatNam")
            ' Splits the stored value after its sixth character, so "1234561234567" becomes
            ' "123456-1234567".
            frmMain.txtResNum.Text = Mid(xdtb.Rows(0)("PbsResNum"), 1, 6) + "-" + Mid(xdtb.Rows(0)("PbsResNum"), 7, 7)
            ' Appending "" turns a DBNull into an empty string.
            frmMain.txtHphNum.Text = xdtb.Rows(0)("PbsCelPhn") & ""
            frmMain.txtAddr.Text = xdtb.Rows(0)("PbsDtlAdr") & ""
            ' The 7th digit sets gender: 1, 3, 5 or 7 gives M; 2, 4, 6 or 8 gives F; anything else
            ' gives "?".
            If Mid(xdtb.Rows(0)("PbsResNum"), 7, 1) = "1" Then
                frmMain.txtGender.Text = "M"
            ElseIf Mid(xdtb.Rows(0)("PbsResNum"), 7, 1) = "3" Then
                frmMain.txtGender.Text = "M"
            ElseIf Mid(xdtb.Rows(0)("PbsResNum"), 7, 1) = "5" Then
                frmMain.txtGender.Text = "M"
            ElseIf Mid(xdtb.Rows(0)("PbsResNum"), 7, 1) = "7" Then
                frmMain.txtGender.Text = "M"
            ElseIf Mid(xdtb.Rows(0)("PbsResNum"), 7, 1) = "2" Then
                frmMain.txtGender.Text = "F"
            ElseIf Mid(xdtb.Rows(0)("PbsResNum"), 7, 1) = "4" Then
                frmMain.txtGender.Text = "F"
            ElseIf Mid(xdtb.Rows(0)("PbsResNum"), 7, 1) = "6" Then
                frmMain.txtGender.Text = "F"
            ElseIf Mid(xdtb.Rows(0)("PbsResNum"), 7, 1) = "8" Then
                frmMain.txtGender.Text = "F"
            Else
                frmMain.txtGender.Text = "?"
            End If
            ' LTrim strips leading spaces so that CalAge reads the first six characters of the
            ' number itself.
            frmMain.txtAge.Text = CalAge(LTrim(xdtb.Rows(0)("PbsResNum")))
        Catch
            MsgBox("성명을 확인해주세요.")
            frmMain.txtName.Text = ""
        End Try

        txtResNum.Text = "" ' 주민번호 텍스트박스 초기화

        ' 환자 검사 있을 때
        iSch = 0
        ' Finds upcoming bookings for the chart number now in frmMain. A row qualifies if any one
        ' exam group is dated today or later and actually booked: GastroYN or ColonoYN is not 3,
        ' or at least one sono or First flag is 'true'. Style 23 renders today as yyyy-mm-dd, so a
        ' booking dated today still counts. Because the query reads txtChtNum, its result depends
        ' on the assignment in the Try above.
        strquery = "select * from tblSchedule" & " where " & _
            "(ChtNum = '" + Replace(Trim(frmMain.txtChtNum.Text), "'", "''") + "') and " & _
            "((GastroDate >= Convert(varchar(10),Getdate(),23) and GastroYN <> 3) or " & _
             "(ColonoDate >= Convert(varchar(10),Getdate(),23) and ColonoYN <> 3) or " & _
             "((SonoDate >= Convert(varchar(10),Getdate(),23)) and ((SonoCarotid = 'true') or (SonoThyroid = 'true') or (SonoEcho = 'true') or (SonoBreast = 'true') or (SonoAbd = 'true') or (SonoPubic = 'true') or (SonoPros = 'true') or (SonoLiver = 'true') or (SonoEtc = 'true'))) or " & _
             "((FirstDate >= Convert(varchar(10),Getdate(),23)) and ((FirstCXR = 'true') or (FirstMAMMO = 'true') or (FirstPAP = 'true') or (FirstSOB = 'true') or (FirstTExam = 'true') or (FirstEpl = 'true')))" & _
             ") order by SchNum DESC"
        ' Schedule data comes through GetConnectionString, not the GetConnectionString2 connection
        ' used for PbsInf.
        Dim dbCheck As New CDB(GetConnectionString)
        Dim xdtb2 As DataTable = dbCheck.GetDataTable(strquery)
        ' With no upcoming booking and a chart number present, frmMain is reset to new-entry mode
        ' so a schedule can be inserted. An empty chart number shows no message and the form just
        ' closes.
        If xdtb2.Rows.Count = 0 Then
            If frmMain.txtChtNum.Text <> "" Then
                MsgBox("예약된 검사가 없습니다.")
                PreInputPatInfo()
                PreInputScheduleBox()
                PreInputButton()
            End If
        ElseIf xdtb2.Rows.Count = 1 Then
            ' Any exception in this fill ends it silently. Controls already set keep their values,
            ' and the three post-selection methods do not run.
            Try

                ' lblHidden holds the SchNum of the loaded booking.
                frmMain.lblHidden.Text = xdtb2.Rows(0)("SchNum")
                ' A GastroYN of 1 or 2 means a booked gastro exam: 1 checks rdbGastGum and 2
                ' checks rdbGastNGum. A value of 3 checks rdbGastNo, and any other value leaves
                ' all three radios as they were. ColonoYN below follows the same scheme.
                If xdtb2.Rows(0)("GastroYN") = 1 Or xdtb2.Rows(0)("GastroYN") = 2 Then '위내시경
                    iSch = 1
                    If xdtb2.Rows(0)("GastroYN") = 1 Then
                        frmMain.rdbGastGum.Checked = True
                    ElseIf xdtb2.Rows(0)("GastroYN") = 2 Then
                        frmMain.rdbGastNGum.Checked = True
                    End If
                    ' GastroSumyeon and GastroJijeong are stored as item indexes into the combos,
                    ' so an index outside the list throws and ends the fill.
                    frmMain.cmbGast1Su.Text = (frmMain.cmbGast1Su.Items(xdtb2.Rows(0)("GastroSumyeon")))
                    frmMain.cmbGast1Ji.Text = (frmMain.cmbGast1Ji.Items(xdtb2.Rows(0)("GastroJijeong")))
                    frmMain.dtpGast.Value = xdtb2.Rows(0)("GastroDate")
                    ' Rebuilds the time-combo text from fixed positions of the stored text:
                    ' characters 1-2, 4-5 and 8. A value whose text is "10:15:03" becomes
                    ' "10시15분-3".
                    frmMain.cmbGast1Time.Text = Mid(xdtb2.Rows(0)("GastroTime").ToString, 1, 2) & "시" & _
                                                Mid(xdtb2.Rows(0)("GastroTime").ToString, 4, 2) & "분-" & _
                                                Mid(xdtb2.Rows(0)("GastroTime").ToString, 8, 1)
                ElseIf xdtb2.Rows(0)("GastroYN") = 3 Then
                    frmMain.rdbGastNo.Checked = True
                End If
                If xdtb2.Rows(0)("ColonoYN") = 1 Or xdtb2.Rows(0)("ColonoYN") = 2 Then '대장내시경
                    If xdtb2.Rows(0)("ColonoYN") = 1 Then
                        frmMain.rdbColoGum.Checked = True
                    ElseIf xdtb2.Rows(0)("ColonoYN") = 2 Then
                        frmMain.rdbColoNGum.Checked = True
                    End If
                    frmMain.cmbColo1Su.Text = (frmMain.cmbColo1Su.Items(xdtb2.Rows(0)("ColonoSumyeon")))
                    frmMain.cmbColo1Ji.Text = (frmMain.cmbColo1Ji.Items(xdtb2.Rows(0)("ColonoJijeong")))
                    frmMain.dtpColo.Value = xdtb2.Rows(0)("ColonoDate")
                    frmMain.cmbColo1Time.Text = Mid(xdtb2.Rows(0)("ColonoTime").ToString, 1, 2) & "시" & _
                                                Mid(xdtb2.Rows(0)("ColonoTime").ToString, 4, 2) & "분-" & _
                                                Mid(xdtb2.Rows(0)("ColonoTime").ToString, 8, 1)
                ElseIf xdtb2.Rows(0)("ColonoYN") = 3 Then
                    frmMain.rdbColoNo.Checked = True
                End If
                ' Each flag column converts straight to Boolean, so a DBNull here throws and skips
                ' everything after it.
                frmMain.chbCarotid.Checked = xdtb2.Rows(0)("SonoCarotid")
                frmMain.chbThyroid.Checked = xdtb2.Rows(0)("SonoThyroid")
                frmMain.chbEcho.Checked = xdtb2.Rows(0)("SonoEcho")
                frmMain.chbBreast.Checked = xdtb2.Rows(0)("SonoBreast")
                frmMain.chbAbd.Checked = xdtb2.Rows(0)("SonoAbd")
                frmMain.chbPubic.Checked = xdtb2.Rows(0)("SonoPubic")
                frmMain.chbPros.Checked = xdtb2.Rows(0)("SonoPros")
                frmMain.chbLiver.Checked = xdtb2.Rows(0)("SonoLiver")
                frmMain.chbEtc.Checked = xdtb2.Rows(0)("SonoEtc")
                ' SonoEtcNam is read only when the Etc flag is set. Otherwise its value is never
                ' touched.
                If frmMain.chbEtc.Checked = True Then
                    frmMain.txtEtc.Text = xdtb2.Rows(0)("SonoEtcNam")
                Else
                    frmMain.txtEtc.Enabled = False
                End If
                '소노
                If frmMain.chbCarotid.Checked = True Or frmMain.chbThyroid.Checked = True Or frmMain.chbEcho.Checked = True Or frmMain.chbBreast.Checked = True Or frmMain.chbAbd.Checked = True _
                        Or frmMain.chbPubic.Checked = True Or frmMain.chbPros.Checked = True Or frmMain.chbLiver.Checked = True Or frmMain.chbEtc.Checked = True Then
                    ' Sono date, time and room are loaded only when at least one sono box ended up
                    ' checked, which matches the tblSchedule filter. Otherwise these controls keep
                    ' what they held before.
                    frmMain.dtpSono.Value = xdtb2.Rows(0)("SonoDate")
                    frmMain.cmbSonoTime.Text = Mid(xdtb2.Rows(0)("SonoTime").ToString, 1, 2) & "시" & _
                                                Mid(xdtb2.Rows(0)("SonoTime").ToString, 4, 2) & "분-" & _
                                                Mid(xdtb2.Rows(0)("SonoTime").ToString, 8, 1)
                    ' SonoRoom is an index into cmbSonoRoom.Items, like the endoscopy combos.
                    frmMain.cmbSonoRoom.Text = frmMain.cmbSonoRoom.Items(xdtb2.Rows(0)("SonoRoom"))
                End If

                frmMain.chbCXR.Checked = xdtb2.Rows(0)("FirstCXR")
                frmMain.chbMAMMO.Checked = xdtb2.Rows(0)("FirstMAMMO")
                frmMain.chbPAP.Checked = xdtb2.Rows(0)("FirstPAP")
                frmMain.chbSOB.Checked = xdtb2.Rows(0)("FirstSOB")
                frmMain.chbTExam.Checked = xdtb2.Rows(0)("FirstTExam")
                frmMain.chbEpl.Checked = xdtb2.Rows(0)("FirstEpl")
                ' dtpFirst is loaded only when one of the six First boxes is checked.
                If frmMain.chbCXR.Checked = True Or frmMain.chbMAMMO.Checked = True Or frmMain.chbPAP.Checked = True Or frmMain.chbSOB.Checked = True Or frmMain.chbTExam.Checked = True Or frmMain.chbEpl.Checked = True Then
                    frmMain.dtpFirst.Value = xdtb2.Rows(0)("FirstDate")
                End If
                frmMain.ViewTable()
                frmMain.CurrentTable()

                ' These three run after every control above is set, because they read the radio
                ' and check states to pick dtpView and to decide which controls to enable.
                postSelectedPatInf()
                postSelectedScheduleBox()
                postSelectedButton()
            Catch ex As Exception
            End Try
        ElseIf xdtb2.Rows.Count > 1 Then
            ' With several upcoming bookings, frmSchedule is opened and frmMain's schedule
            ' controls are not filled here.
            frmSchedule.Show()
        End If

        ' Closing with iClosingState = 1 makes FormClosing lock frmMain's name, chart and number
        ' boxes. A double-click on the header returned earlier, so that case leaves this form
        ' open.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Locks the patient identity fields except the phone and moves dtpView to the earliest date
    ''' among booked exams. Gastro and colono count as booked when their No radio is unchecked, and
    ''' sono counts when any sono box is checked. The First group is not considered.
    ''' </summary>
    Private Sub postSelectedPatInf()
        frmMain.txtChtNum.Enabled = False
        frmMain.txtName.Enabled = False
        frmMain.txtResNum.Enabled = False
        frmMain.txtGender.Enabled = False
        frmMain.txtAge.Enabled = False
        frmMain.txtHphNum.Enabled = True
        frmMain.txtAddr.Enabled = False

        '위내시경 날짜 선택
        If frmMain.rdbGastNo.Checked = False And frmMain.rdbColoNo.Checked = False _
            And (frmMain.chbCarotid.Checked = True Or frmMain.chbThyroid.Checked = True Or frmMain.chbEcho.Checked = True Or _
            frmMain.chbBreast.Checked = True Or frmMain.chbAbd.Checked = True Or frmMain.chbPubic.Checked = True Or _
            frmMain.chbPros.Checked = True Or frmMain.chbLiver.Checked = True Or frmMain.chbEtc.Checked = True) Then
            ' All three are booked here, and ties go to gastro, then colono. Example: gastro on
            ' the 5th, colono on the 3rd and sono on the 4th fails the first test (5 > 3), passes
            ' the second (3 <= 4), and shows the 3rd.
            If frmMain.dtpGast.Value <= frmMain.dtpColo.Value And frmMain.dtpGast.Value <= frmMain.dtpSono.Value Then
                frmMain.dtpView.Value = frmMain.dtpGast.Value '위내시경 날짜가 가장 빠른 경우
            ElseIf frmMain.dtpColo.Value <= frmMain.dtpSono.Value Then
                frmMain.dtpView.Value = frmMain.dtpColo.Value '대장내시경 날짜가 가장 빠른 경우
            Else
                frmMain.dtpView.Value = frmMain.dtpSono.Value '소노 날짜가 가장 빠른 경우
            End If
        ElseIf frmMain.rdbGastNo.Checked = False And frmMain.rdbColoNo.Checked = False Then
            If frmMain.dtpGast.Value <= frmMain.dtpColo.Value Then
                frmMain.dtpView.Value = frmMain.dtpGast.Value '위, 대장내시경 같이 예약된 경우 위내시경 날짜 앞에
            Else
                frmMain.dtpView.Value = frmMain.dtpColo.Value '소노 예약 안된 경우 대장내시경
            End If
        ElseIf frmMain.rdbColoNo.Checked = False And (frmMain.chbCarotid.Checked = True Or frmMain.chbThyroid.Checked = True Or frmMain.chbEcho.Checked = True Or _
            frmMain.chbBreast.Checked = True Or frmMain.chbAbd.Checked = True Or frmMain.chbPubic.Checked = True Or _
            frmMain.chbPros.Checked = True Or frmMain.chbLiver.Checked = True Or frmMain.chbEtc.Checked = True) Then
            ' Gastro is not booked here, because the branch above would have caught gastro plus
            ' colono, so colono and sono compete.
            If frmMain.dtpColo.Value <= frmMain.dtpSono.Value Then
                frmMain.dtpView.Value = frmMain.dtpColo.Value '위내시경 예약 안된경우 대장내시경 날짜가 빠르면 대장내시경
            Else
                frmMain.dtpView.Value = frmMain.dtpSono.Value  '대장내시경 예약안된 경우 소노
            End If
        ElseIf frmMain.rdbGastNo.Checked = False And (frmMain.chbCarotid.Checked = True Or frmMain.chbThyroid.Checked = True Or frmMain.chbEcho.Checked = True Or _
            frmMain.chbBreast.Checked = True Or frmMain.chbAbd.Checked = True Or frmMain.chbPubic.Checked = True Or _
            frmMain.chbPros.Checked = True Or frmMain.chbLiver.Checked = True Or frmMain.chbEtc.Checked = True) Then
            ' Colono is not booked here, which leaves gastro against sono.
            If frmMain.dtpGast.Value <= frmMain.dtpSono.Value Then
                frmMain.dtpView.Value = frmMain.dtpGast.Value '대장내시경 예약 안된경우 위내시경이 빠르면 위내시경
            Else
                frmMain.dtpView.Value = frmMain.dtpSono.Value '위내시경 예약 안된경우 소노
            End If
        Else
            ' At most one group is booked at this point. When none is, dtpView falls through to
            ' dtpSono and takes whatever value it holds.
            If frmMain.rdbGastNo.Checked = False Then '위내시경 예약을 한 경우
                frmMain.dtpView.Value = frmMain.dtpGast.Value
            ElseIf frmMain.rdbColoNo.Checked = False Then '대장내시경 예약을 한 경우
                frmMain.dtpView.Value = frmMain.dtpColo.Value
            Else  ' 소노 예약만 한 경우
                frmMain.dtpView.Value = frmMain.dtpSono.Value
            End If
        End If
    End Sub

    ''' <summary>
    ''' Re-enables the schedule groups for editing a loaded booking, then disables each group's
    ''' detail controls when that group is not booked. The time combos stay disabled in every case.
    ''' </summary>
    Private Sub postSelectedScheduleBox()
        '위내시경
        frmMain.rdbGastGum.Enabled = True
        frmMain.rdbGastNGum.Enabled = True
        frmMain.rdbGastNo.Enabled = True
        frmMain.dtpGast.Enabled = True
        frmMain.cmbGast1Time.Enabled = False
        frmMain.cmbGast1Su.Enabled = True
        frmMain.cmbGast1Ji.Enabled = True
        If frmMain.rdbGastNo.Checked = True Then
            frmMain.dtpGast.Enabled = False
            frmMain.cmbGast1Time.Enabled = False
            frmMain.cmbGast1Su.Enabled = False
            frmMain.cmbGast1Ji.Enabled = False
        End If
        '대장내시경
        frmMain.rdbColoGum.Enabled = True
        frmMain.rdbColoNGum.Enabled = True
        frmMain.rdbColoNo.Enabled = True
        frmMain.dtpColo.Enabled = True
        frmMain.cmbColo1Time.Enabled = False
        frmMain.cmbColo1Su.Enabled = True
        frmMain.cmbColo1Ji.Enabled = True
        If frmMain.rdbColoNo.Checked = True Then
            frmMain.dtpColo.Enabled = False
            frmMain.cmbColo1Time.Enabled = False
            frmMain.cmbColo1Su.Enabled = False
            frmMain.cmbColo1Ji.Enabled = False
        End If
        '소노
        frmMain.chbCarotid.Enabled = True
        frmMain.chbThyroid.Enabled = True
        frmMain.chbEcho.Enabled = True
        frmMain.chbBreast.Enabled = True
        frmMain.chbAbd.Enabled = True
        frmMain.chbPubic.Enabled = True
        frmMain.chbPros.Enabled = True
        frmMain.chbLiver.Enabled = True
        frmMain.chbEtc.Enabled = True
        '기타 체크상태에 따라서 텍스트박스 활성화 결정
        If frmMain.chbEtc.Checked = True Then
            frmMain.txtEtc.Enabled = True
        Else
            frmMain.txtEtc.Enabled = False
        End If
        frmMain.dtpSono.Enabled = True
        frmMain.cmbSonoTime.Enabled = False
        frmMain.cmbSonoRoom.Enabled = True
        ' With no sono box checked, the sono date and room are disabled, the same way the No
        ' radios disable the endoscopy details.
        If frmMain.chbCarotid.Checked = False And frmMain.chbThyroid.Checked = False And frmMain.chbEcho.Checked = False And frmMain.chbBreast.Checked = False _
            And frmMain.chbAbd.Checked = False And frmMain.chbPubic.Checked = False And frmMain.chbPros.Checked = False And frmMain.chbLiver.Checked = False And frmMain.chbEtc.Checked = False Then
            frmMain.dtpSono.Enabled = False
            frmMain.cmbSonoTime.Enabled = False
            frmMain.cmbSonoRoom.Enabled = False
        End If

        '흉부
        frmMain.chbCXR.Enabled = True
        frmMain.chbMAMMO.Enabled = True
        frmMain.chbPAP.Enabled = True
        frmMain.chbSOB.Enabled = True
        frmMain.chbTExam.Enabled = True
        frmMain.chbEpl.Enabled = True
        frmMain.dtpFirst.Enabled = True
        If frmMain.chbCXR.Checked = False And frmMain.chbMAMMO.Checked = False And frmMain.chbPAP.Checked = False _
            And frmMain.chbSOB.Checked = False And frmMain.chbTExam.Checked = False And frmMain.chbEpl.Checked = False Then
            frmMain.dtpFirst.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Edit mode: an existing booking can be deleted or updated but not inserted again.
    ''' </summary>
    Private Sub postSelectedButton()
        frmMain.btnClear.Enabled = True
        frmMain.btnIns.Enabled = False
        frmMain.btnDel.Enabled = True
        frmMain.btnUpdate.Enabled = True

    End Sub
    ''' <summary>
    ''' Puts the patient fields into the same locked state as postSelectedPatInf and shows today in
    ''' dtpView. lblHidden is emptied because no booking is loaded, whereas the single-booking path
    ''' stores SchNum in it.
    ''' </summary>
    Private Sub PreInputPatInfo()
        frmMain.lblHidden.Text = "" ' 13자리 주민번호를 schedule에 셋팅하기 위한 히든라벨
        'txtChtNum 비활성화
        frmMain.txtChtNum.Enabled = False
        frmMain.txtName.Enabled = False
        frmMain.txtResNum.Enabled = False
        frmMain.txtGender.Enabled = False
        frmMain.txtAge.Enabled = False
        frmMain.txtHphNum.Enabled = True
        frmMain.txtAddr.Enabled = False
        frmMain.dtpView.Value = DateTime.Today
    End Sub

    ''' <summary>
    ''' Resets every exam group to unbooked: No radios checked, dates set to today, Time and Su
    ''' combos blank, Ji combos set to 비지정, and detail controls disabled. Selectors and checkboxes
    ''' stay enabled so a new booking can be chosen.
    ''' </summary>
    Private Sub PreInputScheduleBox()
        '위내시경 비활성화
        frmMain.rdbGastNo.Checked = True
        frmMain.rdbGastGum.Enabled = True
        frmMain.rdbGastNGum.Enabled = True
        frmMain.rdbGastNo.Enabled = True
        frmMain.dtpGast.Value = DateTime.Today
        frmMain.dtpGast.Enabled = False
        frmMain.cmbGast1Time.Text = ""
        frmMain.cmbGast1Time.Enabled = False
        frmMain.cmbGast1Su.Text = ""
        frmMain.cmbGast1Su.Enabled = False
        frmMain.cmbGast1Ji.Text = "비지정"
        frmMain.cmbGast1Ji.Enabled = False

        '대장내시경 비활성화
        frmMain.rdbColoNo.Checked = True
        frmMain.rdbColoGum.Enabled = True
        frmMain.rdbColoNGum.Enabled = True
        frmMain.rdbColoNo.Enabled = True
        frmMain.dtpColo.Value = DateTime.Today
        frmMain.dtpColo.Enabled = False
        frmMain.cmbColo1Time.Text = ""
        frmMain.cmbColo1Time.Enabled = False
        frmMain.cmbColo1Su.Text = ""
        frmMain.cmbColo1Su.Enabled = False
        frmMain.cmbColo1Ji.Text = "비지정"
        frmMain.cmbColo1Ji.Enabled = False

        '소노 비활성화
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

        frmMain.dtpSono.Value = DateTime.Today
        frmMain.dtpSono.Enabled = False
        frmMain.cmbSonoTime.Text = ""
        frmMain.cmbSonoTime.Enabled = False
        ' The room combo gets a fixed default text here rather than an index, unlike the load
        ' path, which uses Items(SonoRoom).
        frmMain.cmbSonoRoom.Text = "1초음파실"
        frmMain.cmbSonoRoom.Enabled = False

        '흉부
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
        frmMain.dtpFirst.Value = DateTime.Today
        frmMain.dtpFirst.Enabled = False

    End Sub

    ''' <summary>
    ''' New-entry mode: insert is allowed, and delete and update stay off until a booking is loaded.
    ''' </summary>
    Private Sub PreInputButton()
        frmMain.btnClear.Enabled = True
        frmMain.btnIns.Enabled = True
        frmMain.btnDel.Enabled = False
        frmMain.btnUpdate.Enabled = False
    End Sub

    ''' <summary>
    ''' Two-digit birth years above 20 count as 1900s; 20 and below, or an empty number, count as
    ''' 2000s. Age is the current year minus the birth year, ignoring month and day. "85…" gives
    ''' 1985 and "21…" gives 1921. Left(datevar, 4) is the year only if the current culture prints
    ''' the four-digit year first. A non-digit prefix throws here, which the caller's Try catches.
    ''' </summary>
    Private Function CalAge(ByVal ResNum As String) As Integer
        Dim datevar As DateTime = DateTime.Now
        Dim datestring As String
        Dim birthyear, resultage As Integer

        datestring = Mid(ResNum, 1, 6)
        If datestring = "" Then
            birthyear = 0
        Else
            birthyear = Strings.Left(datestring, 2)
        End If
        If birthyear > 20 Then
            birthyear = birthyear + 1900
        Else
            birthyear = birthyear + 2000
        End If
        resultage = Strings.Left(datevar, 4) - birthyear
        Return resultage
    End Function

    ''' <summary>
    ''' Enter in the search box behaves like a click on the search button.
    ''' </summary>
    Private Sub txtResNum_KeyDown(sender As Object, e As KeyEventArgs) Handles txtResNum.KeyDown

        If e.KeyCode = Keys.Enter Then
            btnSearch.PerformClick()
        End If

    End Sub

End Class
End Namespace
