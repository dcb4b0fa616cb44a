' Lets the user pick one patient by name or resident-number prefix, then copies that patient and
' their upcoming exam schedule into frmMain. The grid is filled on load from frmMain's name box
' and refilled by the search button or by typing in the resident-number box. A double-click on a
' row reads the full patient row, then queries tblSchedule for future bookings. It either resets
' frmMain for a new entry, loads the single booking into it, or opens frmSchedule when several
' exist. The form then closes, and iClosingState decides whether frmMain's name and chart boxes
' are cleared and unlocked or kept locked.
Namespace Schedule
Public Class frmCheck
    ''' <summary>
    ''' Read by FormClosing. It is set to 1 only once a real row is double-clicked. Load, search and
    ''' typing put it back to 0, so any other way of closing clears frmMain's name and chart number.
    ''' </summary>
    Dim iClosingState As Integer 'Closing = 0 Closed = 1

    ''' <summary>
    ''' Lists every patient whose name exactly equals frmMain's trimmed name box, newest resident
    ''' number first, then leaves the cursor in the resident-number box for narrowing.
    ''' </summary>
    Private Sub frmCheck_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        iClosingState = 0
        dgvCheck.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        txtName.Text = frmMain.txtName.Text
        ' Patient lookups use GetConnectionString2, while the schedule query in the double-click
        ' handler uses GetConnectionString.
        Dim Cdb As New CDB(GetConnectionString2())
        Dim strSql As String
        Dim dt As DataTable
        ' Single quotes are doubled so a name containing an apostrophe still forms a valid SQL
        ' literal.
        strSql = "select PbsChtNum, PbsPatNam, PbsResNum from PbsInf where PbsPatNam = '" & Replace(Trim(frmMain.txtName.Text), "'", "''") & "' order by PbsResNum DESC"
        dt = Cdb.GetDataTable(strSql)
        dgvCheck.DataSource = dt
        ' Headers are set by position, so the column order of the select list must stay chart
        ' number, name, resident number.
        dgvCheck.Columns(0).HeaderText = "차트번호"
        dgvCheck.Columns(1).HeaderText = "성명"
        dgvCheck.Columns(2).HeaderText = "주민번호"
        Cdb.close()
        txtResNum.Focus()
    End Sub

    ''' <summary>
    ''' Searches on the resident-number prefix alone and ignores the name box, so it can list
    ''' patients with other names.
    ''' </summary>
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        iClosingState = 0
        dgvCheck.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Dim Cdb As New CDB(GetConnectionString2())
        Dim strSql As String
        Dim dt As DataTable
        ' The trimmed text plus '%' makes a prefix match: "850" finds every number starting with
        ' 850, and an empty box lists every patient.
        strSql = "select PbsChtNum, PbsPatNam, PbsResNum from PbsInf where PbsResNum like '" & Replace(Trim(txtResNum.Text), "'", "''") & "' + '%' order by PbsResNum DESC"
        dt = Cdb.GetDataTable(strSql)
        dgvCheck.DataSource = dt
        dgvCheck.Columns(0).HeaderText = "차트번호"
        dgvCheck.Columns(1).HeaderText = "성명"
        dgvCheck.Columns(2).HeaderText = "주민번호"
        Cdb.close()
    End Sub

    ''' <summary>
    ''' Enter in the name box runs the resident-number search, not a search by name.
    ''' </summary>
    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnSearch.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every close, including the Me.Close at the end of the double-click handler, so
    ''' frmMain's state depends on whether a row was chosen.
    ''' </summary>
    Private Sub frmCheck_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' 0 means nobody was picked: frmMain's identity boxes are emptied and reopened for typing.
        If iClosingState = 0 Then
            frmMain.txtName.Text = ""
            frmMain.txtChtNum.Text = ""
            frmMain.txtName.Enabled = True
            frmMain.txtChtNum.Enabled = True
        Else
            ' A patient was picked, so the filled name and chart number stay read-only.
            frmMain.txtName.Enabled = False
            frmMain.txtChtNum.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Turns the chosen grid row into a fully loaded frmMain: patient fields first, then schedule
    ''' lookup, then mode switching, then close.
    ''' </summary>
    Private Sub dgvCheck_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvCheck.CellDoubleClick
        Dim iBlank, ichtNum As Integer
        Dim strBlank, strSql As String
        Dim strSqlSch As String
        Dim iSch As Integer

        ' A double-click on the header picks nobody: the window stays open and the closing state is
        ' unchanged.
        If e.RowIndex < 0 Then
            Exit Sub
        End If

        ' Set before anything can fail, so even if the lookup below finds nothing, closing keeps
        ' frmMain's boxes locked.
        iClosingState = 1
        strBlank = ""
        ' The chart number is rebuilt right-aligned in 14 characters to compare equal with
        ' PbsChtNum. For example, "12345" (length 5) gets 9 leading spaces. A value of 14 or more
        ' characters gets none, since the loop then runs zero times.
        ichtNum = Len(Trim(dgvCheck.Rows(e.RowIndex).Cells(0).Value))
        iBlank = 14 - ichtNum
        For i As Integer = 1 To iBlank
            strBlank = strBlank & " "
        Next
        ' Reuses the grid's chart number rather than the row's other cells, and takes the first
        ' result row.
        strSql = "select PbsChtNum, PbsPatNam, PbsResNum, PbsDtlAdr, PbsCelPhn from PbsInf where PbsChtNum = '" & strBlank & Replace(Trim(dgvCheck.Rows(e.RowIndex).Cells(0).Value), "'", "''") & "' order by PbsResNum DESC"
        Dim Cdp As New CDB(GetConnectionString2())
        Dim dt As DataTable = Cdp.GetDataTable(strSql)
        Try
            ' If the query returns no rows or a field cannot be converted, the Catch shows a
            ' message and blanks frmMain's name. Execution still continues to the schedule query.
            frmMain.txtChtNum.Text = dt.Rows(0)("PbsChtNum")
            frmMain.txtName.Text = dt.Rows(0)("PbsPatNam")
            ' Formats the 13-character number as six digits, a hyphen, then seven digits, e.g.
            ' 8512031234567 becomes 851203-1234567.
            frmMain.txtResNum.Text = Mid(dt.Rows(0)("PbsResNum"), 1, 6) & "-" & Mid(dt.Rows(0)("PbsResNum"), 7, 7)
            frmMain.txtHphNum.Text = dt.Rows(0)("PbsCelPhn") & ""
            frmMain.txtAddr.Text = dt.Rows(0)("PbsDtlAdr") & ""

            ' Gender comes from the seventh character: 1, 3, 5 or 7 gives M, 2, 4, 6 or 8 gives F,
            ' and anything else gives "?".
            If Mid(dt.Rows(0)("PbsResNum"), 7, 1) = "1" Then
                frmMain.txtGender.Text = "M"
            ElseIf Mid(dt.Rows(0)("PbsResNum"), 7, 1) = "3" Then
                frmMain.txtGender.Text = "M"
            ElseIf Mid(dt.Rows(0)("PbsResNum"), 7, 1) = "5" Then
                frmMain.txtGender.Text = "M"
            ElseIf Mid(dt.Rows(0)("PbsResNum"), 7, 1) = "7" Then
                frmMain.txtGender.Text = "M"
            ElseIf Mid(dt.Rows(0)("PbsResNum"), 7, 1) = "2" Then
                frmMain.txtGender.Text = "F"
            ElseIf Mid(dt.Rows(0)("PbsResNum"), 7, 1) = "4" Then
                frmMain.txtGender.Text = "F"
            ElseIf Mid(dt.Rows(0)("PbsResNum"), 7, 1) = "6" Then
                frmMain.txtGender.Text = "F"
            ElseIf Mid(dt.Rows(0)("PbsResNum"), 7, 1) = "8" Then
                frmMain.txtGender.Text = "F"
            Else
                frmMain.txtGender.Text = "?"
            End If

            ' LTrim removes leading spaces so CalAge's first six characters are the birth digits.
            frmMain.txtAge.Text = CalAge(LTrim(dt.Rows(0)("PbsResNum")))
        Catch

            ' This form's name box is cleared after either outcome, so a later search starts
            ' empty.
            MsgBox("성명을 확인해주세요.")
            frmMain.txtName.Text = ""
        End Try

        txtName.Text = ""
        iSch = 0

        ' Finds the patient's bookings that still lie ahead. A row matches if a gastro or colono
        ' date is today or later and that exam is not marked 3, or if a sono or first-exam date is
        ' today or later with at least one of its flags true. Style 23 renders today as yyyy-mm-dd
        ' for the comparison.
        strSqlSch = "select * from tblSchedule where (ChtNum = '" & Replace(Trim(frmMain.txtChtNum.Text), "'", "''") & "') and ((GastroDate >= Convert(varchar(10),Getdate(),23) and GastroYN <> 3) or " &
            "(ColonoDate >= Convert(varchar(10),Getdate(),23) and ColonoYN <> 3) or " &
            "((SonoDate >= Convert(varchar(10),Getdate(),23)) and ((SonoCarotid = 'true') or (SonoThyroid = 'true') " &
            "or (SonoEcho = 'true') or (SonoBreast = 'true') or (SonoAbd = 'true') or (SonoPubic = 'true') or (SonoPros = 'true') or (SonoLiver = 'true') or (SonoEtc = 'true'))) or " &
            "((FirstDate >= Convert(varchar(10),Getdate(),23)) and ((FirstCXR = 'true') or (FirstMAMMO = 'true') or " &
            "(FirstPAP = 'true') or (FirstSOB = 'true') or (FirstTExam = 'true') or (FirstEpl = 'true')))) " &
            "order by SchNum DESC"

        ' The schedule table is read through GetConnectionString, not the patient connection used
        ' above.
        Dim Csch As New CDB(GetConnectionString())
        Dim dtsch As DataTable = Csch.GetDataTable(strSqlSch)
        ' With no upcoming booking, frmMain is reset to a blank new-entry state. This happens only
        ' when a chart number was actually filled, so a failed lookup leaves frmMain untouched
        ' apart from the cleared name.
        If dtsch.Rows.Count = 0 Then
            If frmMain.txtChtNum.Text <> "" Then
                MsgBox("예약된 검사가 없습니다.")
                PreInputPatInfo()
                PreInputScheduleBox()
                PreInputButton()
            End If
        ElseIf dtsch.Rows.Count = 1 Then
            Try
                ' lblHidden keeps the booking's SchNum for frmMain's later update or delete;
                ' PreInputPatInfo clears it for new entries.
                frmMain.lblHidden.Text = dtsch.Rows(0)("SchNum")
                ' GastroYN 1 and 2 select the two booked variants, and both load date, time and
                ' the two combos. 3 selects the "no" option. Any other value leaves the radios as
                ' they were.
                If dtsch.Rows(0)("GastroYN") = 1 Or dtsch.Rows(0)("GastroYN") = 2 Then
                    iSch = 1
                    If dtsch.Rows(0)("GastroYN") = 1 Then
                        frmMain.rdbGastGum.Checked = True
                    ElseIf dtsch.Rows(0)("GastroYN") = 2 Then
                        frmMain.rdbGastNGum.Checked = True
                    End If
                    ' The stored number is used as an index into the combo's Items, so it must lie
                    ' within the list or the Catch ends the loading.
                    frmMain.cmbGast1Su.Text = frmMain.cmbGast1Su.Items(dtsch.Rows(0)("GastroSumyeon"))
                    frmMain.cmbGast1Ji.Text = frmMain.cmbGast1Ji.Items(dtsch.Rows(0)("GastroJijeong"))
                    frmMain.dtpGast.Value = dtsch.Rows(0)("GastroDate")
                    ' Builds the time text from characters 1–2, 4–5 and 8 of the stored value's
                    ' string form; e.g. "09:30:02" becomes "09시30분-2".
                    frmMain.cmbGast1Time.Text = (Mid(dtsch.Rows(0)("GastroTime").ToString, 1, 2) & "시" & Mid(dtsch.Rows(0)("GastroTime").ToString, 4, 2) & "분-" & Mid(dtsch.Rows(0)("GastroTime").ToString, 8, 1))
                ElseIf dtsch.Rows(0)("GastroYN") = 3 Then
                    frmMain.rdbGastNo.Checked = True
                End If

                If dtsch.Rows(0)("ColonoYN") = 1 Or dtsch.Rows(0)("ColonoYN") = 2 Then
                    If dtsch.Rows(0)("ColonoYN") = 1 Then
                        frmMain.rdbColoGum.Checked = True
                    ElseIf dtsch.Rows(0)("ColonoYN") = 2 Then
                        frmMain.rdbColoNGum.Checked = True
                    End If
                    frmMain.cmbColo1Su.Text = frmMain.cmbColo1Su.Items(dtsch.Rows(0)("ColonoSumyeon"))
                    frmMain.cmbColo1Ji.Text = frmMain.cmbColo1Ji.Items(dtsch.Rows(0)("ColonoJijeong"))
                    frmMain.dtpColo.Value = dtsch.Rows(0)("ColonoDate")
                    frmMain.cmbColo1Time.Text = (Mid(dtsch.Rows(0)("ColonoTime").ToString, 1, 2) & "시" & Mid(dtsch.Rows(0)("ColonoTime").ToString, 4, 2) & "분-" & Mid(dtsch.Rows(0)("ColonoTime").ToString, 8, 1))
                ElseIf dtsch.Rows(0)("ColonoYN") = 3 Then
                    frmMain.rdbColoNo.Checked = True
                End If

                ' Each sono flag is assigned directly as a Boolean. A null in any of them raises
                ' an exception, and the Catch then skips every step that follows.
                frmMain.chbCarotid.Checked = dtsch.Rows(0)("SonoCarotid")
                frmMain.chbThyroid.Checked = dtsch.Rows(0)("SonoThyroid")
                frmMain.chbEcho.Checked = dtsch.Rows(0)("SonoEcho")
                frmMain.chbBreast.Checked = dtsch.Rows(0)("SonoBreast")
                frmMain.chbAbd.Checked = dtsch.Rows(0)("SonoAbd")
                frmMain.chbPubic.Checked = dtsch.Rows(0)("SonoPubic")
                frmMain.chbPros.Checked = dtsch.Rows(0)("SonoPros")
                frmMain.chbLiver.Checked = dtsch.Rows(0)("SonoLiver")
                frmMain.chbEtc.Checked = dtsch.Rows(0)("SonoEtc")
                ' The free-text name is read only when the etc flag is set; otherwise the box is
                ' disabled and keeps its old text.
                If frmMain.chbEtc.Checked = True Then
                    frmMain.txtEtc.Text = dtsch.Rows(0)("SonoEtcNam")
                Else
                    frmMain.txtEtc.Enabled = False
                End If


                ' Sono date, time and room are loaded only if at least one sono flag is set, so
                ' the stored values for an unbooked sono are never shown.
                If frmMain.chbCarotid.Checked = True Or frmMain.chbThyroid.Checked = True Or frmMain.chbEcho.Checked = True _
                    Or frmMain.chbBreast.Checked = True Or frmMain.chbAbd.Checked = True Or frmMain.chbPubic.Checked = True _
                    Or frmMain.chbPros.Checked = True Or frmMain.chbLiver.Checked = True Or frmMain.chbEtc.Checked = True Then

                    frmMain.dtpSono.Value = dtsch.Rows(0)("SonoDate")
                    frmMain.cmbSonoTime.Text = (Mid(dtsch.Rows(0)("SonoTime").ToString, 1, 2) & "시" & Mid(dtsch.Rows(0)("SonoTime").ToString, 4, 2) & "분-" & Mid(dtsch.Rows(0)("SonoTime").ToString, 8, 1))
                    frmMain.cmbSonoRoom.Text = frmMain.cmbSonoRoom.Items(dtsch.Rows(0)("SonoRoom"))

                End If

                ' The first-exam flags load the same way as the sono flags. Only the date is
                ' stored for them, and it is loaded only when at least one flag is set.
                frmMain.chbCXR.Checked = dtsch.Rows(0)("FirstCXR")
                frmMain.chbMAMMO.Checked = dtsch.Rows(0)("FirstMAMMO")
                frmMain.chbPAP.Checked = dtsch.Rows(0)("FirstPAP")
                frmMain.chbSOB.Checked = dtsch.Rows(0)("FirstSOB")
                frmMain.chbTExam.Checked = dtsch.Rows(0)("FirstTExam")
                frmMain.chbEpl.Checked = dtsch.Rows(0)("FirstEpl")

                ' Checks whether any first-exam flag is set before loading FirstDate into
                ' dtpFirst.
                If frmMain.chbCXR.Checked = True Or frmMain.chbMAMMO.Checked = True Or frmMain.chbPAP.Checked = True _
                    Or frmMain.chbSOB.Checked = True Or frmMain.chbTExam.Checked = True Or frmMain.chbEpl.Checked = True Then

                    frmMain.dtpFirst.Value = dtsch.Rows(0)("FirstDate")
                End If

                ' Refresh and mode switching run only if every field above loaded without an
                ' exception; otherwise frmMain keeps whatever was set before the failure.
                frmMain.ViewTable()
                frmMain.CurrentTable()
                postSelectedPatInf()
                postSelectedScheduleBox()
                postSelectedButton()
            Catch ex As Exception

            End Try
        ElseIf dtsch.Rows.Count > 1 Then
            ' With several future bookings none is loaded here; frmSchedule is shown so one can be
            ' chosen there.
            frmSchedule.Show()
        End If

        ' Closing triggers FormClosing with iClosingState already 1, which locks frmMain's name
        ' and chart boxes.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Locks the loaded identity fields, leaving only the phone editable. It then points dtpView at
    ''' the earliest date among the booked gastro, colono and sono exams. The first-exam date is
    ''' never considered.
    ''' </summary>
    Private Sub postSelectedPatInf()
        frmMain.txtChtNum.Enabled = False
        frmMain.txtName.Enabled = False
        frmMain.txtResNum.Enabled = False
        frmMain.txtGender.Enabled = False
        frmMain.txtAge.Enabled = False
        ' The phone box is the only patient field left editable.
        frmMain.txtHphNum.Enabled = True
        frmMain.txtAddr.Enabled = False
        ' Gastro, colono and sono all booked: the earliest of the three wins. For example, gastro
        ' on day 10, colono on day 8 and sono on day 12 gives day 8, through the second branch.
        If frmMain.rdbGastNo.Checked = False And frmMain.rdbColoNo.Checked = False And (frmMain.chbCarotid.Checked = True Or frmMain.chbThyroid.Checked = True Or frmMain.chbEcho.Checked = True _
                    Or frmMain.chbBreast.Checked = True Or frmMain.chbAbd.Checked = True Or frmMain.chbPubic.Checked = True _
                    Or frmMain.chbPros.Checked = True Or frmMain.chbLiver.Checked = True Or frmMain.chbEtc.Checked = True) Then
            ' Ties go to the earlier-tested date, so equal gastro and colono dates pick gastro.
            If DateTime.Compare(frmMain.dtpGast.Value, frmMain.dtpColo.Value) <= 0 And DateTime.Compare(frmMain.dtpGast.Value, frmMain.dtpSono.Value) <= 0 Then
                frmMain.dtpView.Value = frmMain.dtpGast.Value
            ElseIf DateTime.Compare(frmMain.dtpColo.Value, frmMain.dtpSono.Value) <= 0 Then
                frmMain.dtpView.Value = frmMain.dtpColo.Value
            Else
                frmMain.dtpView.Value = frmMain.dtpSono.Value
            End If
        ElseIf frmMain.rdbGastNo.Checked = False And frmMain.rdbColoNo.Checked = False Then
            ' Only gastro and colono are booked, so the earlier of the two is used.
            If DateTime.Compare(frmMain.dtpGast.Value, frmMain.dtpColo.Value) <= 0 Then
                frmMain.dtpView.Value = frmMain.dtpGast.Value
            Else
                frmMain.dtpView.Value = frmMain.dtpColo.Value
            End If
        ElseIf frmMain.rdbColoNo.Checked = False And (frmMain.chbCarotid.Checked = True Or frmMain.chbThyroid.Checked = True Or frmMain.chbEcho.Checked = True _
                    Or frmMain.chbBreast.Checked = True Or frmMain.chbAbd.Checked = True Or frmMain.chbPubic.Checked = True _
                    Or frmMain.chbPros.Checked = True Or frmMain.chbLiver.Checked = True Or frmMain.chbEtc.Checked = True) Then
            ' Reached only when gastro is "no" here, so colono is compared with sono.
            If DateTime.Compare(frmMain.dtpColo.Value, frmMain.dtpSono.Value) <= 0 Then
                frmMain.dtpView.Value = frmMain.dtpColo.Value
            Else
                frmMain.dtpView.Value = frmMain.dtpSono.Value
            End If
        ElseIf frmMain.rdbGastNo.Checked = False And (frmMain.chbCarotid.Checked = True Or frmMain.chbThyroid.Checked = True Or frmMain.chbEcho.Checked = True _
                    Or frmMain.chbBreast.Checked = True Or frmMain.chbAbd.Checked = True Or frmMain.chbPubic.Checked = True _
                    Or frmMain.chbPros.Checked = True Or frmMain.chbLiver.Checked = True Or frmMain.chbEtc.Checked = True) Then
            ' Here colono is "no", so gastro is compared with sono.
            If DateTime.Compare(frmMain.dtpGast.Value, frmMain.dtpSono.Value) <= 0 Then
                frmMain.dtpView.Value = frmMain.dtpGast.Value
            Else
                frmMain.dtpView.Value = frmMain.dtpSono.Value
            End If
        ElseIf frmMain.rdbGastNo.Checked = False Then
            ' Single booked exam: its own date is shown.
            frmMain.dtpView.Value = frmMain.dtpGast.Value
        ElseIf frmMain.rdbColoNo.Checked = False Then
            ' Only colono is booked, so its date is shown.
            frmMain.dtpView.Value = frmMain.dtpColo.Value
        Else
            ' Neither gastro nor colono is booked; the sono date is used even when no sono flag is
            ' set.
            frmMain.dtpView.Value = frmMain.dtpSono.Value
        End If


    End Sub

    ''' <summary>
    ''' Enables the booking controls for editing, then disables the details of each exam group that
    ''' has nothing booked. Time combos always end up disabled.
    ''' </summary>
    Private Sub postSelectedScheduleBox()
        frmMain.rdbGastGum.Enabled = True
        frmMain.rdbGastNGum.Enabled = True
        frmMain.rdbGastNo.Enabled = True
        frmMain.dtpGast.Enabled = True
        ' Time combos stay disabled whatever is booked.
        frmMain.cmbGast1Time.Enabled = False
        frmMain.cmbGast1Su.Enabled = True
        frmMain.cmbGast1Ji.Enabled = True
        ' A gastro marked "no" has its date and combos locked; the radios stay enabled so the
        ' choice can still change.
        If frmMain.rdbGastNo.Checked = True Then
            frmMain.dtpGast.Enabled = False
            frmMain.cmbGast1Time.Enabled = False
            frmMain.cmbGast1Su.Enabled = False
            frmMain.cmbGast1Ji.Enabled = False
        End If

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

        frmMain.chbCarotid.Enabled = True
        frmMain.chbThyroid.Enabled = True
        frmMain.chbEcho.Enabled = True
        frmMain.chbBreast.Enabled = True
        frmMain.chbAbd.Enabled = True
        frmMain.chbPubic.Enabled = True
        frmMain.chbPros.Enabled = True
        frmMain.chbLiver.Enabled = True
        frmMain.chbEtc.Enabled = True
        If frmMain.chbEtc.Checked = True Then
            frmMain.txtEtc.Enabled = True
        Else
            frmMain.txtEtc.Enabled = False
        End If
        frmMain.dtpSono.Enabled = True
        frmMain.cmbSonoTime.Enabled = False
        frmMain.cmbSonoRoom.Enabled = True

        ' No sono flag set: date, time and room are locked until a flag is checked.
        If frmMain.chbCarotid.Checked = False And frmMain.chbThyroid.Checked = False And frmMain.chbEcho.Checked = False _
            And frmMain.chbBreast.Checked = False And frmMain.chbAbd.Checked = False And frmMain.chbPubic.Checked = False _
            And frmMain.chbPros.Checked = False And frmMain.chbLiver.Checked = False And frmMain.chbEtc.Checked = False Then
            frmMain.dtpSono.Enabled = False
            frmMain.cmbSonoTime.Enabled = False
            frmMain.cmbSonoRoom.Enabled = False
        End If

        frmMain.chbCXR.Enabled = True
        frmMain.chbMAMMO.Enabled = True
        frmMain.chbPAP.Enabled = True
        frmMain.chbSOB.Enabled = True
        frmMain.chbTExam.Enabled = True
        frmMain.chbEpl.Enabled = True
        frmMain.dtpFirst.Enabled = True
        ' No first-exam flag set: the first-exam date is locked.
        If frmMain.chbCXR.Checked = False And frmMain.chbMAMMO.Checked = False And frmMain.chbPAP.Checked = False _
            And frmMain.chbSOB.Checked = False And frmMain.chbTExam.Checked = False And frmMain.chbEpl.Checked = False Then
            frmMain.dtpFirst.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Puts frmMain's buttons into edit mode for an existing booking: insert off, delete and update
    ''' on.
    ''' </summary>
    Private Sub postSelectedButton()
        frmMain.btnClear.Enabled = True
        frmMain.btnIns.Enabled = False
        frmMain.btnDel.Enabled = True
        frmMain.btnUpdate.Enabled = True
    End Sub

    ''' <summary>
    ''' Prepares frmMain for a new booking for the loaded patient: identity locked, phone editable.
    ''' </summary>
    Private Sub PreInputPatInfo()
        ' An empty lblHidden means no existing booking is selected, unlike the SchNum stored when
        ' one booking is loaded.
        frmMain.lblHidden.Text = ""
        frmMain.txtChtNum.Enabled = False
        frmMain.txtName.Enabled = False
        frmMain.txtResNum.Enabled = False
        frmMain.txtGender.Enabled = False
        frmMain.txtAge.Enabled = False
        frmMain.txtHphNum.Enabled = True
        frmMain.txtAddr.Enabled = False
        ' With nothing booked, the view date falls back to today.
        frmMain.dtpView.Value = Date.Today
    End Sub

    ''' <summary>
    ''' Resets every exam group to "nothing booked" with today's dates and default combo texts. The
    ''' radios and checkboxes stay enabled so a new booking can be entered.
    ''' </summary>
    Private Sub PreInputScheduleBox()
        ' Gastro and colono start as "no", which matches their date and combos being disabled
        ' below.
        frmMain.rdbGastNo.Checked = True
        frmMain.rdbGastGum.Enabled = True
        frmMain.rdbGastNGum.Enabled = True
        frmMain.rdbGastNo.Enabled = True
        frmMain.dtpGast.Value = Date.Today
        frmMain.dtpGast.Enabled = False
        frmMain.cmbGast1Time.Text = ""
        frmMain.cmbGast1Time.Enabled = False
        frmMain.cmbGast1Su.Text = ""
        frmMain.cmbGast1Su.Enabled = False
        ' Default designation text is restored instead of being blanked.
        frmMain.cmbGast1Ji.Text = "비지정"
        frmMain.cmbGast1Ji.Enabled = False

        frmMain.rdbColoNo.Checked = True
        frmMain.rdbColoGum.Enabled = True
        frmMain.rdbColoNGum.Enabled = True
        frmMain.rdbColoNo.Enabled = True
        frmMain.dtpColo.Value = Date.Today
        frmMain.dtpColo.Enabled = False
        frmMain.cmbColo1Time.Text = ""
        frmMain.cmbColo1Time.Enabled = False
        frmMain.cmbColo1Su.Text = ""
        frmMain.cmbColo1Su.Enabled = False
        frmMain.cmbColo1Ji.Text = "비지정"
        frmMain.cmbColo1Ji.Enabled = False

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
        frmMain.dtpSono.Value = Date.Today
        frmMain.dtpSono.Enabled = False
        frmMain.cmbSonoTime.Text = ""
        frmMain.cmbSonoTime.Enabled = False
        frmMain.cmbSonoRoom.Text = "1초음파실"
        frmMain.cmbSonoRoom.Enabled = False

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
        frmMain.dtpFirst.Value = Date.Today
        frmMain.dtpFirst.Enabled = False
    End Sub

    Private Sub PreInputButton()
        frmMain.btnClear.Enabled = True
        frmMain.btnIns.Enabled = True
        frmMain.btnDel.Enabled = False
        frmMain.btnUpdate.Enabled = False
    End Sub


    ''' <summary>
    ''' Estimates age in whole years from the first two digits of the resident number. The
    ''' seventh-digit code is ignored, and birthdays later in the year are not accounted for.
    ''' </summary>
    Private Function CalAge(ByVal ResNum As String) As Integer
        Dim iYear As Integer
        Dim iAge As Integer
        Dim strBirthDate As String
        Dim Current As Date = Now

        ' Fewer than six characters still yields what exists. An empty string makes the two-digit
        ' year 0, which becomes 2000.
        strBirthDate = Mid(ResNum, 1, 6)
        If strBirthDate = "" Then
            iYear = 0
        Else
            iYear = Strings.Left(strBirthDate, 2)
        End If

        ' The two digits are split at 20: above 20 goes to the 1900s, 20 or below to the 2000s. So
        ' 85 gives 1985 and 15 gives 2015.
        If iYear > 20 Then
            iYear = iYear + 1900
        Else
            iYear = iYear + 2000
        End If

        ' The current year is taken as the first four characters of Now converted to a string, so
        ' the result depends on the date format beginning with the year.
        iAge = Strings.Left(Current, 4) - iYear
        Return iAge

    End Function

    ''' <summary>
    ''' Re-queries on every keystroke, combining an exact match on this form's name box with a
    ''' resident-number prefix.
    ''' </summary>
    Private Sub txtResNum_TextChanged(sender As Object, e As EventArgs) Handles txtResNum.TextChanged
        iClosingState = 0
        dgvCheck.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Dim Cdb As New CDB(GetConnectionString2())
        Dim strSql As String
        Dim dt As DataTable
        ' Unlike the search button, this query also requires the name, so an empty name box
        ' matches only rows whose name equals an empty string.
        strSql = "select PbsChtNum, PbsPatNam, PbsResNum from PbsInf where (PbsPatNam = '" & Replace(Trim(txtName.Text), "'", "''") & "') and PbsResNum like '" & Replace(Trim(txtResNum.Text), "'", "''") & "' + '%' order by PbsResNum DESC"
        dt = Cdb.GetDataTable(strSql)
        dgvCheck.DataSource = dt
        dgvCheck.Columns(0).HeaderText = "차트번호"
        dgvCheck.Columns(1).HeaderText = "성명"
        dgvCheck.Columns(2).HeaderText = "주민번호"
        Cdb.close()
    End Sub
End Class
End Namespace
