Namespace Schedule.Tests
''' <summary>
''' 예약 프로그램의 작업을 frmMain 이 검색 창을 여는 그대로 따라간다. DB는 시험마다 새로 만든
''' SQL Server 대역(stubs/TdsServer)에 src/Database 의 스키마와 예시 자료를 넣어 쓴다.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class BookingTests
    ''' <summary>
    ''' Handle returned by TdsServer.Server.Start; disposing it in StopServer stops the server for
    ''' the whole fixture.
    ''' </summary>
    Private server As IDisposable
    ''' <summary>
    ''' Unique temp folder for this fixture run, removed together with all its contents in
    ''' StopServer.
    ''' </summary>
    Private dataDir As String
    ''' <summary>
    ''' Declared WithEvents so tmrMsg_Tick handles its ticks; OpenMain assigns a fresh timer for
    ''' each test, and the handler moves to the new timer.
    ''' </summary>
    Private WithEvents tmrMsg As Timer
    ''' <summary>
    ''' Holds one entry for each message box closed by tmrMsg_Tick: the caption, then the form's
    ''' string fields, joined by '|'.
    ''' </summary>
    Private messages As New List(Of String)

    <OneTimeSetUp>
    Public Sub StartServer()
        Dim sqlDir As String = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "Database")
        dataDir = IO.Path.Combine(IO.Path.GetTempPath(), "booking-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dataDir)
        ' Creates one database for each dictionary key from its script, stores the files under
        ' dataDir, and listens on port 14331.
        server = TdsServer.Server.Start(14331, dataDir, New Dictionary(Of String, String) From {
            {"ClinicSchedule", IO.Path.Combine(sqlDir, "ClinicSchedule.sql")},
            {"ClinicPatient", IO.Path.Combine(sqlDir, "ClinicPatient.sql")}})
    End Sub

    <OneTimeTearDown>
    Public Sub StopServer()
        server.Dispose()
        IO.Directory.Delete(dataDir, True)
    End Sub

    <SetUp>
    Public Sub OpenMain()
        ' 나이 계산(CalAge)은 한국어 날짜 형식을 전제로 한다
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ko-KR")
        ' Cleared for each test so that message assertions only see boxes raised by that test.
        messages.Clear()
        ' A message box blocks the test inside its modal loop. That loop still dispatches this 50
        ' ms timer, so the tick can close the box and let the blocked call return.
        tmrMsg = New Timer With {.Interval = 50}
        tmrMsg.Start()
        ' frmMain is the default instance; showing it runs frmMain_Load, which fills dgvView.
        frmMain.Show()
        Application.DoEvents()
    End Sub

    <TearDown>
    Public Sub CloseAll()
        ' The timer is disposed first so that no tick runs while forms are being disposed.
        tmrMsg.Dispose()
        ' ToList takes a snapshot because disposing a form removes it from OpenForms during the
        ' loop. After disposal, the next use of a default instance such as frmMain creates a new
        ' one, so each test starts with fresh forms.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
    End Sub

    ' 메시지 상자는 내용을 기록하고 닫는다
    Private Sub tmrMsg_Tick(sender As Object, e As EventArgs) Handles tmrMsg.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                ' The caption comes first, and the StartsWith check in the settings test depends
                ' on that; the remaining parts are the values of every private String field of the
                ' form.
                messages.Add(f.Text & "|" & String.Join("|", From fi In f.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic)
                                                             Where fi.FieldType Is GetType(String) Select CStr(fi.GetValue(f))))
                ' Closing ends the modal loop, so the code that showed the box carries on.
                f.Close()
            End If
        Next
    End Sub

    Private Shared Sub Raise(c As Control, method As String, e As EventArgs)
        ' Calls the protected On... method by reflection, so the event is raised and every Handles
        ' handler runs as if the control had fired it itself; GetMethod finds the method by name
        ' on the control's runtime type.
        c.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, New Object() {e})
        ' Processes messages posted by the handlers, such as a newly shown form's load, before the
        ' test reads the result.
        Application.DoEvents()
    End Sub

    Private Shared Sub PressEnter(t As TextBox)
        ' The KeyCode is Enter, which is the only key the frmMain handlers check for.
        Raise(t, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    Private Shared Sub DoubleClickRow(g As DataGridView, row As Integer)
        g.ClearSelection()
        ' The row is selected before the event so that the selection and the event's row index
        ' point at the same row.
        g.Rows(row).Selected = True
        ' Uses column 0; the target row must exist, unlike with UserDoubleClick, which can aim at
        ' empty space.
        Raise(g, "OnCellDoubleClick", New DataGridViewCellEventArgs(0, row))
    End Sub

    ' 사용자의 더블클릭 : 포인터를 칸 위에 두고 누름·뗌·더블클릭·뗌 메시지를 그리드에 보낸다
    Private Shared Sub UserDoubleClick(g As DataGridView, row As Integer)
        Dim r As Drawing.Rectangle = g.GetCellDisplayRectangle(0, row, False)
        ' Aims at the centre of the row's column 0 cell; e.g. a rectangle at X 40, Y 25 with width
        ' 100 and height 22 gives the point (90, 36) with integer division.
        UserDoubleClick(g, New Drawing.Point(r.X + r.Width \ 2, r.Y + r.Height \ 2))
    End Sub

    Private Shared Sub UserDoubleClick(g As DataGridView, p As Drawing.Point)
        ' The pointer is moved to the same spot that the messages name, so a position read from
        ' the cursor agrees with one read from the message.
        Cursor.Position = g.PointToScreen(p)
        ' WndProc is looked up on Control but invoked on the grid, so the DataGridView override
        ' handles the messages.
        Dim wndProc As MethodInfo = GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic)
        For Each msg As Integer In {&H201, &H202, &H203, &H202}
            ' lParam holds the client Y in the high 16 bits and X in the low 16 bits, so the point
            ' (90, 36) becomes 36 * 65536 + 90 = 2359386. wParam is 1 on the down and double-click
            ' messages, which flags the left button as held, and 0 on the releases.
            wndProc.Invoke(g, New Object() {Message.Create(g.Handle, msg, New IntPtr(If(msg = &H202, 0, 1)), New IntPtr(p.Y << 16 Or p.X))})
            ' Each message is followed by DoEvents so that anything it posts runs before the next
            ' message.
            Application.DoEvents()
        Next
    End Sub

    Private Shared Function RowCount(g As DataGridView) As Integer
        ' Counts the rows of the bound DataTable, so the grid's empty new row is not counted; it
        ' throws if the grid is bound to something else or to nothing.
        Return CType(g.DataSource, DataTable).Rows.Count
    End Function

    Private Shared Function IsOpen(Of T As Form)() As Boolean
        ' True while any form of type T is open; a search form that closes itself after a pick is
        ' no longer listed.
        Return Application.OpenForms.OfType(Of T)().Any()
    End Function

    ' 시험 자료를 DB에 직접 넣는다
    Private Shared Sub Exec(connectionString As String, sql As String)
        Using con As New SqlClient.SqlConnection(connectionString)
            con.Open()
            ' Each call uses its own connection, separate from the forms' CDB connections, and
            ' runs one statement without a transaction.
            Call New SqlClient.SqlCommand(sql, con).ExecuteNonQuery()
        End Using
    End Sub

    <Test>
    Public Sub NameSearchFilteredByResNumLoadsTheBooking()
        frmMain.txtName.Text = "김민수"
        PressEnter(frmMain.txtName)
        ' Two patients share this name in the sample data; typing in frmCheck.txtResNum then
        ' filters the list without pressing Enter.
        Assert.AreEqual(2, RowCount(frmCheck.dgvCheck))
        frmCheck.txtResNum.Text = "0204"
        Assert.AreEqual(1, RowCount(frmCheck.dgvCheck))
        ' Picking the only remaining row closes frmCheck and copies the patient and that booking
        ' into frmMain.
        DoubleClickRow(frmCheck.dgvCheck, 0)

        Assert.IsFalse(IsOpen(Of frmCheck)())
        Assert.AreEqual("020415-3234567", frmMain.txtResNum.Text)
        Assert.AreEqual("M", frmMain.txtGender.Text)
        ' The expected age is the plain difference of years, so the result does not depend on
        ' whether the birthday has passed this year.
        Assert.AreEqual(CStr(Date.Today.Year - 2002), frmMain.txtAge.Text)
        Assert.AreEqual("6", frmMain.lblHidden.Text)
        Assert.IsTrue(frmMain.chbEtc.Checked)
        Assert.AreEqual("신장", frmMain.txtEtc.Text)
        Assert.AreEqual("2초음파실", frmMain.cmbSonoRoom.Text)
        Assert.AreEqual("15시30분-1", frmMain.cmbSonoTime.Text)
        Assert.IsTrue(frmMain.chbPAP.Checked And frmMain.chbSOB.Checked)
        Assert.AreEqual(1, RowCount(frmMain.dgvCurrent))
        ' A loaded booking locks the name field and switches the screen to update mode.
        Assert.IsFalse(frmMain.txtName.Enabled)
        Assert.IsTrue(frmMain.btnUpdate.Enabled And Not frmMain.btnIns.Enabled)
    End Sub

    <Test>
    Public Sub PhoneSearchLoadsTheBooking()
        frmMain.txtHphNum.Text = "4444"
        PressEnter(frmMain.txtHphNum)
        ' Part of the phone number is enough to find the patient.
        Assert.AreEqual(1, RowCount(frmCheckPhn.dgvCheck))
        DoubleClickRow(frmCheckPhn.dgvCheck, 0)

        Assert.AreEqual("이영희", frmMain.txtName.Text)
        Assert.AreEqual("F", frmMain.txtGender.Text)
        Assert.AreEqual("2", frmMain.lblHidden.Text)
        Assert.IsTrue(frmMain.rdbGastGum.Checked)
        Assert.AreEqual("수면", frmMain.cmbGast1Su.Text)
        Assert.AreEqual("비지정", frmMain.cmbGast1Ji.Text)
        Assert.AreEqual("09시30분-1", frmMain.cmbGast1Time.Text)
        Assert.IsTrue(frmMain.rdbColoNo.Checked)
        Assert.IsTrue(frmMain.chbAbd.Checked And frmMain.chbLiver.Checked And frmMain.chbCXR.Checked)
        ' Loading moves dtpView to the booking's date, a fixed number of days after today in the
        ' sample data, and its ValueChanged handler then refills dgvView for that day.
        Assert.AreEqual(Date.Today.AddDays(3), frmMain.dtpView.Value.Date)
        Assert.AreEqual(1, RowCount(frmMain.dgvView))
    End Sub

    <Test>
    Public Sub ResNumSearchWithoutBookingPreparesANewOne()
        frmMain.txtResNum.Text = "8503"
        PressEnter(frmMain.txtResNum)
        Assert.AreEqual(1, RowCount(frmCheckResNum.dgvCheck))
        DoubleClickRow(frmCheckResNum.dgvCheck, 0)

        ' A patient found with no booking gets a message box, which tmrMsg_Tick records and
        ' closes.
        Assert.That(messages, Has.Some.Contains("예약된 검사가 없습니다."))
        ' The chart number keeps its leading blanks exactly as stored.
        Assert.AreEqual("         10001", frmMain.txtChtNum.Text)
        Assert.AreEqual("", frmMain.lblHidden.Text)
        Assert.IsTrue(frmMain.rdbGastNo.Checked)
        ' With nothing loaded, the screen is in insert mode, the reverse of the loaded case.
        Assert.IsTrue(frmMain.btnIns.Enabled And Not frmMain.btnUpdate.Enabled)
        Assert.IsFalse(frmMain.txtResNum.Enabled)
    End Sub

    <Test>
    Public Sub ADoubleClickOnAnEmptyResNumListPicksNobody()
        frmMain.txtResNum.Text = "9999"
        PressEnter(frmMain.txtResNum)
        Dim g As DataGridView = frmCheckResNum.dgvCheck
        Assert.AreEqual(0, RowCount(g))
        ' 머리글 바로 아래, 첫 행이 놓일 자리
        UserDoubleClick(g, New Drawing.Point(g.Width \ 2, g.ColumnHeadersHeight + g.RowTemplate.Height \ 2))

        ' The double-click lands where a first row would be drawn; with no rows, nothing is
        ' picked, no box is shown and frmMain is left untouched.
        Assert.IsTrue(IsOpen(Of frmCheckResNum)())
        Assert.AreEqual(0, RowCount(g))
        Assert.AreEqual("", frmMain.txtChtNum.Text)
        Assert.IsEmpty(messages)
    End Sub

    <Test>
    Public Sub APatientWithoutPhoneOrAddressIsPicked()
        ' 외국인 등록번호(뒷자리 첫 숫자 5), 주소·핸드폰번호 없음
        Exec(My.Settings.ConnectionString2, "insert into PbsInf (PbsChtNum, PbsPatNam, PbsResNum) values ('         10005', N'왕웨이', '8805055123456')")
        frmMain.txtResNum.Text = "880505"
        PressEnter(frmMain.txtResNum)
        DoubleClickRow(frmCheckResNum.dgvCheck, 0)

        ' The pick must go through without a name complaint, and the NULL columns must come out as
        ' empty text.
        Assert.That(messages, Has.None.Contains("성명을 확인해주세요."))
        Assert.AreEqual("왕웨이", frmMain.txtName.Text)
        Assert.AreEqual("", frmMain.txtHphNum.Text)
        Assert.AreEqual("", frmMain.txtAddr.Text)
        Assert.AreEqual("M", frmMain.txtGender.Text)
        Assert.AreEqual(CStr(Date.Today.Year - 1988), frmMain.txtAge.Text)
    End Sub

    <Test>
    Public Sub SeveralBookingsOpenTheListAndADoubleClickLoadsOne()
        frmMain.txtName.Text = "박지훈"
        PressEnter(frmMain.txtName)
        ' This patient has several bookings, so the pick opens frmSchedule instead of loading one
        ' directly.
        DoubleClickRow(frmCheck.dgvCheck, 0)

        Assert.IsTrue(IsOpen(Of frmSchedule)())
        ' 간 초음파만 예약된 5번도 목록에 든다
        Assert.AreEqual(3, RowCount(frmSchedule.dgvMultiSchedule))
        Assert.AreEqual("", frmMain.lblHidden.Text)
        Assert.That(messages, Has.None.Contains("관리자에게 연락이 필요합니다."))
        ' 새 행(*)의 더블클릭은 두 번 해도 아무것도 하지 않는다 : 목록에 빈 행이 생기지 않는다
        Dim g As DataGridView = frmSchedule.dgvMultiSchedule
        ' The Integer overload is chosen here, aiming at the grid's new-row placeholder.
        UserDoubleClick(g, g.NewRowIndex)
        UserDoubleClick(g, g.NewRowIndex)
        Assert.IsTrue(IsOpen(Of frmSchedule)())
        Assert.AreEqual(3, RowCount(g))
        ' The grid rows are the three bookings plus the placeholder; the clicks added no bound
        ' row.
        Assert.AreEqual(4, g.Rows.Count)
        Assert.AreEqual("", frmMain.lblHidden.Text)
        ' 이어서 예약을 더블클릭하면 그 예약을 불러온다
        UserDoubleClick(g, 1)

        ' Picking the second row closes frmSchedule and loads that booking, and dtpView and both
        ' lists follow it.
        Assert.IsFalse(IsOpen(Of frmSchedule)())
        Assert.AreEqual("4", frmMain.lblHidden.Text)
        Assert.IsTrue(frmMain.rdbGastNGum.Checked)
        Assert.AreEqual("11시00분-3", frmMain.cmbGast1Time.Text)
        Assert.IsTrue(frmMain.rdbColoNo.Checked)
        Assert.IsFalse(frmMain.chbThyroid.Checked)
        Assert.AreEqual(Date.Today.AddDays(10), frmMain.dtpView.Value.Date)
        Assert.AreEqual(3, RowCount(frmMain.dgvCurrent))
        Assert.IsTrue(frmMain.btnUpdate.Enabled And Not frmMain.btnIns.Enabled)
    End Sub

    <Test>
    Public Sub OtherBookingResetsTheMainScreen()
        frmMain.txtHphNum.Text = "6666"
        PressEnter(frmMain.txtHphNum)
        DoubleClickRow(frmCheckPhn.dgvCheck, 0)
        ' 앞서 불러온 예약이 남아 있는 화면
        frmMain.lblHidden.Text = "2"
        frmMain.chbLiver.Checked = True
        frmMain.btnIns.Enabled = False
        frmMain.btnDel.Enabled = True
        ' btnOther must clear every booking field, restore defaults such as the first sono room
        ' and return to insert mode, while keeping the patient.
        frmSchedule.btnOther.PerformClick()
        Application.DoEvents()

        Assert.IsFalse(IsOpen(Of frmSchedule)())
        Assert.AreEqual("박지훈", frmMain.txtName.Text)
        Assert.AreEqual("", frmMain.lblHidden.Text)
        Assert.IsTrue(frmMain.rdbGastNo.Checked And frmMain.rdbColoNo.Checked)
        Assert.IsFalse(frmMain.chbLiver.Checked)
        Assert.AreEqual("1초음파실", frmMain.cmbSonoRoom.Text)
        Assert.IsTrue(frmMain.btnIns.Enabled And Not frmMain.btnDel.Enabled)
    End Sub

    <Test>
    Public Sub SettingsAreSavedAndReloaded()
        ' 다른 설정 행이 있어도 저장한 초기값 행을 다시 읽는다
        Exec(My.Settings.ConnectionString, "insert into tblSettings (setName, setGastro, setColono) values (N'예비', 1, 1)")
        frmMain.btnSettings.PerformClick()
        Application.DoEvents()
        frmSettingsEndo.txtGastro.Text = "12"
        frmSettingsEndo.txtColono.Text = "7"
        ' Saving shows a confirmation and closes the settings form.
        frmSettingsEndo.btnSetting.PerformClick()
        Application.DoEvents()

        Assert.That(messages, Has.Some.Contains("입력되었습니다."))
        Assert.IsFalse(IsOpen(Of frmSettingsEndo)())
        ' Save followed by Reload makes the assertions read the persisted user settings rather
        ' than only the in-memory copy.
        My.Settings.Save()
        My.Settings.Reload()
        Assert.AreEqual(12, My.Settings.iSetGastro)
        Assert.AreEqual(7, My.Settings.iSetColono)
        frmMain.btnSettings.PerformClick()
        Application.DoEvents()
        ' Reopening shows the stored values, so the form reads back the row it saved.
        Assert.AreEqual("12", frmSettingsEndo.txtGastro.Text)
        Assert.AreEqual("7", frmSettingsEndo.txtColono.Text)
    End Sub

    <Test>
    Public Sub AWordInTheSettingsIsRefusedAndRolledBack()
        frmMain.btnSettings.PerformClick()
        Application.DoEvents()
        Dim gastro As String = frmSettingsEndo.txtGastro.Text
        ' A non-numeric value in one field next to a valid value in the other.
        frmSettingsEndo.txtGastro.Text = "열"
        frmSettingsEndo.txtColono.Text = "3"
        frmSettingsEndo.btnSetting.PerformClick()
        Application.DoEvents()

        ' The caption of the error box is the first part of the recorded entry.
        Assert.That(messages, Has.Some.StartsWith("오류|"))
        Assert.That(messages, Has.None.Contains("입력되었습니다."))
        frmMain.btnSettings.PerformClick()
        Application.DoEvents()
        Assert.AreEqual(gastro, frmSettingsEndo.txtGastro.Text)
        ' The valid colonoscopy value was not kept either, so the save is all or nothing.
        Assert.AreNotEqual("3", frmSettingsEndo.txtColono.Text)
    End Sub
End Class
End Namespace
