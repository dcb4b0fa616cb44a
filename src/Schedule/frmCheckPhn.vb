' Lets an operator find a patient by the end of a phone number, narrow the list by the start of a
' resident number, and double-click a row to load that patient and their upcoming bookings into
' frmMain. Load, the search button, Enter in the phone box and typing in the resident-number box
' all refill dgvCheck from PbsInf. The double-click handler looks the patient up by chart number,
' then queries tblSchedule through a second connection string. The number of bookings found
' decides whether frmMain is reset for a new entry, filled for editing, or frmSchedule is opened.
' iClosingState, set by these handlers, tells FormClosing whether to clear frmMain's patient
' fields or lock them.
Namespace Schedule
''' <summary>
''' Reads and writes frmMain through its default form instance instead of a reference passed in.
''' </summary>
Public Class frmCheckPhn
    ''' <summary>
    ''' 0 means no patient has been picked, so closing clears and re-enables frmMain's patient
    ''' fields; 1 means a row was double-clicked, so closing locks them. Every search path resets it
    ''' to 0.
    ''' </summary>
    Dim iClosingState As Integer

    Private Sub frmCheckPhn_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        iClosingState = 0

        dgvCheck.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        ' Starts from the phone number already typed on frmMain, so opening the form runs the same
        ' search the user would get by pressing the search button.
        txtPhn.Text = frmMain.txtHphNum.Text

		Dim db As New CDB(GetConnectionString2())
		Dim ds As DataTable
		' LIKE '%' plus the text is a suffix match: typing "1234" finds any PbsCelPhn ending in
		' "1234", and an empty box matches every row. Doubled apostrophes keep a quote in the text
		' inside the SQL literal.
		Dim sql As String = "select PbsChtNum, PbsPatNam, PbsResNum, PbsCelPhn from PbsInf where PbsCelPhn like '%'+ '" & Replace(Trim(frmMain.txtHphNum.Text), "'", "''") & "' order by PbsResNum DESC"
		ds = db.GetDataTable(sql)
		dgvCheck.DataSource = ds
		' The header captions go by position, so they depend on the column order in the select
		' list above.
		dgvCheck.Columns(0).HeaderText = "차트번호"
		dgvCheck.Columns(1).HeaderText = "성명"
		dgvCheck.Columns(2).HeaderText = "주민번호"
		dgvCheck.Columns(3).HeaderText = "전화번호"
		db.close()

		' Focus goes to the resident-number box because typing there narrows this list through
		' txtResNum_TextChanged.
		txtResNum.Focus()
	End Sub

	''' <summary>
	''' Reads the phone box on this form, not frmMain's, and ignores txtResNum, so a search here
	''' drops any resident-number filter.
	''' </summary>
	Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        iClosingState = 0

        dgvCheck.SelectionMode = DataGridViewSelectionMode.FullRowSelect

		Dim db As New CDB(GetConnectionString2())
		Dim ds As DataTable
		Dim sql As String = "select PbsChtNum, PbsPatNam, PbsResNum, PbsCelPhn from PbsInf where PbsCelPhn like '%' + '" & Replace(Trim(txtPhn.Text), "'", "''") & "' order by PbsResNum DESC"
		ds = db.GetDataTable(sql)
		dgvCheck.DataSource = ds
		dgvCheck.Columns(0).HeaderText = "차트번호"
		dgvCheck.Columns(1).HeaderText = "성명"
		dgvCheck.Columns(2).HeaderText = "주민번호"
		dgvCheck.Columns(3).HeaderText = "전화번호"
		db.close()
	End Sub

	Private Sub txtPhn_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPhn.KeyDown
		' Enter runs the same search as the button through PerformClick.
		If e.KeyCode = Keys.Enter Then
			btnSearch.PerformClick()
		End If
	End Sub

	Private Sub frmCheckPhn_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' With no pick, the name, chart number, resident number and phone on frmMain are emptied
        ' and reopened for typing; after a pick, the values just loaded stay and the three
        ' identity boxes are locked.
        If iClosingState = 0 Then
            frmMain.txtName.Text = ""
            frmMain.txtChtNum.Text = ""
            frmMain.txtName.Enabled = True
            frmMain.txtChtNum.Enabled = True
            frmMain.txtResNum.Text = ""
            frmMain.txtResNum.Enabled = True
            frmMain.txtHphNum.Text = ""
        Else
            frmMain.txtName.Enabled = False
            frmMain.txtChtNum.Enabled = False
            frmMain.txtResNum.Enabled = False
        End If
    End Sub

    Private Sub dgvCheck_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvCheck.CellDoubleClick
		' A double-click on the header picks nobody.
		If e.RowIndex < 0 Then
			Exit Sub
		End If

		' This is set before the lookups, so the Me.Close at the end of this handler always
		' takes the locking path in FormClosing, even if the lookups below fail.
		iClosingState = 1

		Dim iLenChtNum As Integer
		' Length of the chart number as shown in the grid, with its blanks trimmed, used to
		' rebuild the padded form stored in PbsInf.
		iLenChtNum = Len(Trim(dgvCheck.Rows(e.RowIndex).Cells(0).Value))

		Dim strBlank As String
		strBlank = ""
		' Leading blanks make the value 14 characters wide: a 4-character chart number "1234" gets
		' 10 spaces in front. At 14 characters or more the loop runs zero times and no blanks are
		' added.
		For i = 1 To (14 - iLenChtNum)
			strBlank = strBlank + " "
		Next

		' An exact match on the padded chart number, unlike the LIKE searches, and this query also
		' brings back PbsDtlAdr for the address box.
		Dim sql As String = "select PbsChtNum, PbsPatNam, PbsResNum, PbsDtlAdr, PbsCelPhn from PbsInf where PbsChtNum = '" & strBlank + Replace(Trim(dgvCheck.Rows(e.RowIndex).Cells(0).Value), "'", "''") & "' order by PbsResNum DESC"
		Dim db As New CDB(GetConnectionString2())
		Dim ds As DataTable
		ds = db.GetDataTable(sql)

		Try
			' Only the first returned row is used. If none came back, Rows(0) throws and the Catch
			' shows the message and empties the name, while any boxes already filled in this block
			' keep their values.
			frmMain.txtChtNum.Text = ds.Rows(0)("PbsChtNum")
			frmMain.txtName.Text = ds.Rows(0)("PbsPatNam")
			' Splits the stored number as six characters, a dash, then the next seven:
			' "9001011234567" becomes "900101-1234567".
			frmMain.txtResNum.Text = Mid(ds.Rows(0)("PbsResNum"), 1, 6) + "-" + Mid(ds.Rows(0)("PbsResNum"), 7, 7)
			frmMain.txtHphNum.Text = ds.Rows(0)("PbsCelPhn")
			frmMain.txtAddr.Text = ds.Rows(0)("PbsDtlAdr") & ""

			' The seventh character decides gender: 1, 3, 5 or 7 gives M, 2, 4, 6 or 8 gives F,
			' and anything else gives "?".
			If Mid(ds.Rows(0)("PbsResNum"), 7, 1) = "1" Then
				frmMain.txtGender.Text = "M"
			ElseIf Mid(ds.Rows(0)("PbsResNum"), 7, 1) = "3" Then
				frmMain.txtGender.Text = "M"
			ElseIf Mid(ds.Rows(0)("PbsResNum"), 7, 1) = "5" Then
				frmMain.txtGender.Text = "M"
			ElseIf Mid(ds.Rows(0)("PbsResNum"), 7, 1) = "7" Then
				frmMain.txtGender.Text = "M"
			ElseIf Mid(ds.Rows(0)("PbsResNum"), 7, 1) = "2" Then
				frmMain.txtGender.Text = "F"
			ElseIf Mid(ds.Rows(0)("PbsResNum"), 7, 1) = "4" Then
				frmMain.txtGender.Text = "F"
			ElseIf Mid(ds.Rows(0)("PbsResNum"), 7, 1) = "6" Then
				frmMain.txtGender.Text = "F"
			ElseIf Mid(ds.Rows(0)("PbsResNum"), 7, 1) = "8" Then
				frmMain.txtGender.Text = "F"
			Else
				frmMain.txtGender.Text = "?"
			End If
			' LTrim drops leading blanks so CalAge reads the year digits from the first two
			' characters. A non-numeric year throws and lands in the Catch below.
			frmMain.txtAge.Text = CalAge(LTrim(ds.Rows(0)("PbsResNum")))
		Catch ex As Exception
			MsgBox("성명을 확인해주세요.")
			frmMain.txtName.Text = ""
		End Try

        ' Empties this form's phone box now that a patient has been chosen.
        txtPhn.Text = ""

        Dim nGumYN As Integer
        nGumYN = 0

        ' 3 : 당일 미예약
        Dim sql2 As String = "select * from tblSchedule where (ChtNum = '" & Replace(Trim(frmMain.txtChtNum.Text), "'", "''") & "') and ((GastroDate >= Convert(varchar(10),Getdate(),23) and GastroYN <> 3) or (ColonoDate >= Convert(varchar(10),Getdate(),23) and ColonoYN <> 3) or ((SonoDate >= Convert(varchar(10),Getdate(),23)) and ((SonoCarotid = 'true') or (SonoThyroid = 'true') or (SonoEcho = 'true') or (SonoBreast = 'true') or (SonoAbd = 'true') or (SonoPubic = 'true') or (SonoPros = 'true') or (SonoLiver = 'true') or (SonoEtc = 'true'))) or ((FirstDate >= Convert(varchar(10),Getdate(),23)) and ((FirstCXR = 'true') or (FirstMAMMO = 'true') or (FirstPAP = 'true') or (FirstSOB = 'true') or (FirstTExam = 'true') or (FirstEpl = 'true')))) order by SchNum DESC"
        Dim db2 As New CDB(GetConnectionString())
        Dim ds2 As DataTable
        ds2 = db2.GetDataTable(sql2)
        ' Zero bookings sets frmMain up for a new entry, one booking fills it for editing, and two
        ' or more open frmSchedule. The new-entry reset is skipped when the chart number box is
        ' empty, for example after a failed patient lookup.
        If ds2.Rows.Count = 0 Then
            If frmMain.txtChtNum.Text <> "" Then
                MsgBox("예약된 검사가 없습니다.", vbOKOnly)
                PreInputPatInfo()
                PreInputScheduleBox()
                PreInputButton()
            End If
        ElseIf ds2.Rows.Count = 1 Then

            ' Any failure in this block jumps to the empty Catch, which stops the load where it is
            ' without a message and skips the ViewTable and post* calls.
            Try
                ' Keeps the schedule number on frmMain. PreInputPatInfo empties the same label on
                ' the new-entry path.
                frmMain.lblHidden.Text = ds2.Rows(0)("SchNum")

                ' Status codes: 1 selects rdbGastGum, 2 selects rdbGastNGum, 3 selects rdbGastNo.
                ' Any other value leaves the radio buttons as they were.
                If ds2.Rows(0)("GastroYN") = 1 Or ds2.Rows(0)("GastroYN") = 2 Then
                    nGumYN = 1
                    If ds2.Rows(0)("GastroYN") = 1 Then
                        frmMain.rdbGastGum.Checked = True
                    ElseIf ds2.Rows(0)("GastroYN") = 2 Then
                        frmMain.rdbGastNGum.Checked = True
                    End If

                    ' The sedation and assignment columns hold item indexes into the combo boxes,
                    ' and the combo text is taken from the item at that index. An index out of
                    ' range throws into the empty Catch.
                    frmMain.cmbGast1Su.Text = frmMain.cmbGast1Su.Items(ds2.Rows(0)("GastroSumyeon"))
                    frmMain.cmbGast1Ji.Text = frmMain.cmbGast1Ji.Items(ds2.Rows(0)("GastroJijeong"))

                    frmMain.dtpGast.Value = ds2.Rows(0)("GastroDate")
                    ' Takes characters 1-2 as the hour, 4-5 as the minute and character 8 as a
                    ' suffix: text such as "09:30-01" becomes "09시30분-1".
                    frmMain.cmbGast1Time.Text = Mid(ds2.Rows(0)("GastroTime").ToString, 1, 2) + "시" + Mid(ds2.Rows(0)("GastroTime").ToString, 4, 2) + "분-" + Mid(ds2.Rows(0)("GastroTime").ToString, 8, 1)

                ElseIf ds2.Rows(0)("GastroYN") = 3 Then
                    frmMain.rdbGastNo.Checked = True
                End If

                If ds2.Rows(0)("ColonoYN") = 1 Or ds2.Rows(0)("ColonoYN") = 2 Then
                    If ds2.Rows(0)("ColonoYN") = 1 Then
                        frmMain.rdbColoGum.Checked = True
                    ElseIf ds2.Rows(0)("ColonoYN") = 2 Then
                        frmMain.rdbColoNGum.Checked = True
                    End If

                    frmMain.cmbColo1Su.Text = frmMain.cmbColo1Su.Items(ds2.Rows(0)("ColonoSumyeon"))
                    frmMain.cmbColo1Ji.Text = frmMain.cmbColo1Ji.Items(ds2.Rows(0)("ColonoJijeong"))

                    frmMain.dtpColo.Value = ds2.Rows(0)("ColonoDate")
                    ' Colono uses the same index lookups and time layout as gastro above.
                    frmMain.cmbColo1Time.Text = Mid(ds2.Rows(0)("ColonoTime").ToString, 1, 2) + "시" + Mid(ds2.Rows(0)("ColonoTime").ToString, 4, 2) + "분-" + Mid(ds2.Rows(0)("ColonoTime").ToString, 8, 1)

                ElseIf ds2.Rows(0)("ColonoYN") = 3 Then
                    frmMain.rdbColoNo.Checked = True
                End If

                ' Each stored flag goes straight into Checked, so these columns have to convert to
                ' Boolean.
                frmMain.chbCarotid.Checked = ds2.Rows(0)("SonoCarotid")
                frmMain.chbThyroid.Checked = ds2.Rows(0)("SonoThyroid")
                frmMain.chbEcho.Checked = ds2.Rows(0)("SonoEcho")
                frmMain.chbBreast.Checked = ds2.Rows(0)("SonoBreast")
                frmMain.chbAbd.Checked = ds2.Rows(0)("SonoAbd")
                frmMain.chbPubic.Checked = ds2.Rows(0)("SonoPubic")
                frmMain.chbPros.Checked = ds2.Rows(0)("SonoPros")
                frmMain.chbLiver.Checked = ds2.Rows(0)("SonoLiver")
                frmMain.chbEtc.Checked = ds2.Rows(0)("SonoEtc")
                ' The free-text exam name is read only when the Etc box is checked; otherwise the
                ' text box is just disabled.
                If frmMain.chbEtc.Checked = True Then
                    frmMain.txtEtc.Text = ds2.Rows(0)("SonoEtcNam")
                Else
                    frmMain.txtEtc.Enabled = False
                End If

                ' Sono date, time and room are loaded only if at least one sono box is checked.
                ' When none is, dtpSono keeps its earlier value, which postSelectedPatInf may
                ' still use. The room is stored as an item index as well.
                If (frmMain.chbCarotid.Checked = True) Or (frmMain.chbThyroid.Checked = True) Or (frmMain.chbEcho.Checked = True) Or (frmMain.chbBreast.Checked = True) Or (frmMain.chbAbd.Checked = True) Or (frmMain.chbPubic.Checked = True) Or (frmMain.chbPros.Checked = True) Or (frmMain.chbLiver.Checked = True) Or (frmMain.chbEtc.Checked = True) Then
                    frmMain.dtpSono.Value = ds2.Rows(0)("SonoDate")
                    frmMain.cmbSonoTime.Text = Mid(ds2.Rows(0)("SonoTime").ToString, 1, 2) + "시" + Mid(ds2.Rows(0)("SonoTime").ToString, 4, 2) + "분-" + Mid(ds2.Rows(0)("SonoTime").ToString, 8, 1)
                    frmMain.cmbSonoRoom.Text = frmMain.cmbSonoRoom.Items(ds2.Rows(0)("SonoRoom"))
                End If

                frmMain.chbCXR.Checked = ds2.Rows(0)("FirstCXR")
                frmMain.chbMAMMO.Checked = ds2.Rows(0)("FirstMAMMO")
                frmMain.chbPAP.Checked = ds2.Rows(0)("FirstPAP")
                frmMain.chbSOB.Checked = ds2.Rows(0)("FirstSOB")
                frmMain.chbTExam.Checked = ds2.Rows(0)("FirstTExam")
                frmMain.chbEpl.Checked = ds2.Rows(0)("FirstEpl")
                ' As with sono, the first-stage date is loaded only when at least one first-stage
                ' box is checked.
                If (frmMain.chbCXR.Checked = True) Or (frmMain.chbMAMMO.Checked = True) Or (frmMain.chbPAP.Checked = True) Or (frmMain.chbSOB.Checked = True) Or (frmMain.chbTExam.Checked = True) Or (frmMain.chbEpl.Checked = True) Then
                    frmMain.dtpFirst.Value = ds2.Rows(0)("FirstDate")
                End If

                ' These frmMain methods run after every schedule field is filled but before
                ' postSelectedPatInf sets dtpView.
                frmMain.ViewTable()
                frmMain.CurrentTable()

                postSelectedPatInf()
                postSelectedScheduleBox()
                postSelectedButton()
            Catch ex As Exception

            End Try
        ElseIf ds2.Rows.Count > 1 Then
            ' Show does not wait, so Me.Close below runs at once, leaving frmMain's schedule
            ' fields as they were.
            frmSchedule.Show()
        End If

        ' iClosingState is 1 here, so FormClosing locks the identity boxes on every path that
        ' reaches this line.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Locks the identity boxes except the phone, then sets dtpView to the earliest date among the
    ''' active exams. Gastro or colono counts as active when its "No" button is not checked, and
    ''' sono when any sono box is checked; the first-stage date is not taken into account. With
    ''' gastro on the 5th, colono on the 3rd and sono on the 4th, dtpView gets the 3rd.
    ''' </summary>
    Private Sub postSelectedPatInf()
        frmMain.txtChtNum.Enabled = False
        frmMain.txtName.Enabled = False
        frmMain.txtResNum.Enabled = False
        frmMain.txtGender.Enabled = False
        frmMain.txtAge.Enabled = False
        frmMain.txtHphNum.Enabled = True
        frmMain.txtAddr.Enabled = False
		If (frmMain.rdbGastNo.Checked = False) And (frmMain.rdbColoNo.Checked = False) And ((frmMain.chbCarotid.Checked = True) Or (frmMain.chbThyroid.Checked = True) Or (frmMain.chbEcho.Checked = True) Or (frmMain.chbBreast.Checked = True) Or (frmMain.chbAbd.Checked = True) Or (frmMain.chbPubic.Checked = True) Or (frmMain.chbPros.Checked = True) Or (frmMain.chbLiver.Checked = True) Or (frmMain.chbEtc.Checked = True)) Then
			' Using <= lets gastro win a tie, and colono win a tie with sono.
			If frmMain.dtpGast.Value <= frmMain.dtpColo.Value And frmMain.dtpGast.Value <= frmMain.dtpSono.Value Then
				frmMain.dtpView.Value = frmMain.dtpGast.Value
			ElseIf frmMain.dtpColo.Value <= frmMain.dtpSono.Value Then
				frmMain.dtpView.Value = frmMain.dtpColo.Value
			Else
				frmMain.dtpView.Value = frmMain.dtpSono.Value
			End If
		ElseIf (frmMain.rdbGastNo.Checked = False) And (frmMain.rdbColoNo.Checked = False) Then
			If (frmMain.dtpGast.Value <= frmMain.dtpColo.Value) Then
				frmMain.dtpView.Value = frmMain.dtpGast.Value
			Else
				frmMain.dtpView.Value = frmMain.dtpColo.Value
			End If
		ElseIf (frmMain.rdbColoNo.Checked = False) And ((frmMain.chbCarotid.Checked = True) Or (frmMain.chbThyroid.Checked = True) Or (frmMain.chbEcho.Checked = True) Or (frmMain.chbBreast.Checked = True) Or (frmMain.chbAbd.Checked = True) Or (frmMain.chbPubic.Checked = True) Or (frmMain.chbPros.Checked = True) Or (frmMain.chbLiver.Checked = True) Or (frmMain.chbEtc.Checked = True)) Then
			If frmMain.dtpColo.Value <= frmMain.dtpSono.Value Then
				frmMain.dtpView.Value = frmMain.dtpColo.Value
			Else
				frmMain.dtpView.Value = frmMain.dtpSono.Value
			End If
		ElseIf (frmMain.rdbGastNo.Checked = False) And ((frmMain.chbCarotid.Checked = True) Or (frmMain.chbThyroid.Checked = True) Or (frmMain.chbEcho.Checked = True) Or (frmMain.chbBreast.Checked = True) Or (frmMain.chbAbd.Checked = True) Or (frmMain.chbPubic.Checked = True) Or (frmMain.chbPros.Checked = True) Or (frmMain.chbLiver.Checked = True) Or (frmMain.chbEtc.Checked = True)) Then
			If frmMain.dtpGast.Value <= frmMain.dtpSono.Value Then
				frmMain.dtpView.Value = frmMain.dtpGast.Value
			Else
				frmMain.dtpView.Value = frmMain.dtpSono.Value
			End If
		ElseIf frmMain.rdbGastNo.Checked = False Then
			frmMain.dtpView.Value = frmMain.dtpGast.Value
		ElseIf frmMain.rdbColoNo.Checked = False Then
			frmMain.dtpView.Value = frmMain.dtpColo.Value
		Else
			frmMain.dtpView.Value = frmMain.dtpSono.Value
		End If
	End Sub

    ''' <summary>
    ''' Enables every section for editing, then disables the detail controls of any section marked
    ''' "No" or with no exam box checked. The time combos stay disabled in every case.
    ''' </summary>
    Private Sub postSelectedScheduleBox()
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
        ' The Etc text box follows the Etc check box, matching what the load above did.
        If frmMain.chbEtc.Checked = True Then
            frmMain.txtEtc.Enabled = True
        Else
            frmMain.txtEtc.Enabled = False
        End If
        frmMain.dtpSono.Enabled = True
        frmMain.cmbSonoTime.Enabled = False
        frmMain.cmbSonoRoom.Enabled = True
        If (frmMain.chbCarotid.Checked = False) And (frmMain.chbThyroid.Checked = False) And (frmMain.chbEcho.Checked = False) And (frmMain.chbBreast.Checked = False) And (frmMain.chbAbd.Checked = False) And (frmMain.chbPubic.Checked = False) And (frmMain.chbPros.Checked = False) And (frmMain.chbLiver.Checked = False) And (frmMain.chbEtc.Checked = False) Then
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
        ' dtpFirst is enabled, then disabled again when no first-stage box is checked.
        frmMain.dtpFirst.Enabled = True
        If (frmMain.chbCXR.Checked = False) And (frmMain.chbMAMMO.Checked = False) And (frmMain.chbPAP.Checked = False) And (frmMain.chbSOB.Checked = False) And (frmMain.chbTExam.Checked = False) And (frmMain.chbEpl.Checked = False) Then
            frmMain.dtpFirst.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Edit mode for a loaded booking: delete and update are enabled and insert is disabled.
    ''' PreInputButton sets the opposite.
    ''' </summary>
    Private Sub postSelectedButton()
        frmMain.btnClear.Enabled = True
        frmMain.btnIns.Enabled = False
        frmMain.btnDel.Enabled = True
        frmMain.btnUpdate.Enabled = True
    End Sub

    ''' <summary>
    ''' Locks the same boxes as postSelectedPatInf, but clears the stored schedule number and points
    ''' dtpView at today because there is no booking to show.
    ''' </summary>
    Private Sub PreInputPatInfo()
        frmMain.lblHidden.Text = ""
        frmMain.txtChtNum.Enabled = False
        frmMain.txtName.Enabled = False
        frmMain.txtResNum.Enabled = False
        frmMain.txtGender.Enabled = False
        frmMain.txtAge.Enabled = False
        frmMain.txtHphNum.Enabled = True
        frmMain.txtAddr.Enabled = False
        frmMain.dtpView.Value = Date.Today
    End Sub
    ''' <summary>
    ''' Puts every exam section into its "no exam" state. The radio buttons and check boxes stay
    ''' enabled so a new booking can be chosen, while the dates go to today and the combos get their
    ''' default texts, disabled until a selection enables them.
    ''' </summary>
    Private Sub PreInputScheduleBox()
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
    ''' <summary>
    ''' New-entry mode: insert is enabled, and delete and update are disabled since no booking is
    ''' loaded.
    ''' </summary>
    Private Sub PreInputButton()
        frmMain.btnClear.Enabled = True
        frmMain.btnIns.Enabled = True
        frmMain.btnDel.Enabled = False
        frmMain.btnUpdate.Enabled = False
    End Sub

    ''' <summary>
    ''' Age is the current year minus a birth year taken from the first two digits of the resident
    ''' number. Digits above 20 mean the 1900s and 20 or below mean the 2000s, so "21..." gives 1921
    ''' and "15..." gives 2015. An empty string counts as year 2000. The birthday within the year is
    ''' ignored.
    ''' </summary>
    Private Function CalAge(ResNum As String) As Integer
        Dim birthYear, nresult As Integer
        Dim ymd As String
        Dim NowDate As Date

        NowDate = Date.Now

        ymd = Mid(ResNum, 1, 6)
        If ymd = "" Then
            birthYear = 0
        Else
            birthYear = Strings.Left(ymd, 2)
        End If

        If birthYear > 20 Then
            birthYear = birthYear + 1900
        Else
            birthYear = birthYear + 2000
        End If

        ' The current year is read as the first four characters of the date converted to a string,
        ' which holds only when the culture's date format starts with a four-digit year.
        nresult = Strings.Left(NowDate, 4) - birthYear

        CalAge = nresult
    End Function

    ''' <summary>
    ''' Runs on every keystroke, combining the phone suffix match with a prefix match on the
    ''' resident number: phone "1234" and resident text "85" list phones ending in 1234 whose
    ''' resident number starts with 85. Because it resets iClosingState to 0, closing after further
    ''' typing without a pick clears frmMain's identity fields.
    ''' </summary>
    Private Sub txtResNum_TextChanged(sender As Object, e As EventArgs) Handles txtResNum.TextChanged
        iClosingState = 0

        dgvCheck.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        Dim db As New CDB(GetConnectionString2())
        Dim ds As DataTable
        Dim sql As String = "select PbsChtNum, PbsPatNam, PbsResNum, PbsCelPhn from PbsInf where (PbsCelPhn like '%' + '" & Replace(Trim(txtPhn.Text), "'", "''") & "') and PbsResNum like '" & Replace(Trim(txtResNum.Text), "'", "''") & "' + '%' order by PbsResNum DESC"
        ds = db.GetDataTable(sql)
        dgvCheck.DataSource = ds
        dgvCheck.Columns(0).HeaderText = "차트번호"
        dgvCheck.Columns(1).HeaderText = "성명"
        dgvCheck.Columns(2).HeaderText = "주민번호"
        dgvCheck.Columns(3).HeaderText = "전화번호"
        db.close()
    End Sub

End Class
End Namespace
