Namespace Schedule
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpPatient = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtChtNum = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtResNum = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtGender = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtAge = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtHphNum = New System.Windows.Forms.TextBox()
        Me.lblHidden = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtAddr = New System.Windows.Forms.TextBox()
        Me.grpGast = New System.Windows.Forms.GroupBox()
        Me.rdbGastGum = New System.Windows.Forms.RadioButton()
        Me.rdbGastNGum = New System.Windows.Forms.RadioButton()
        Me.rdbGastNo = New System.Windows.Forms.RadioButton()
        Me.dtpGast = New System.Windows.Forms.DateTimePicker()
        Me.cmbGast1Time = New System.Windows.Forms.ComboBox()
        Me.LabelGastSu = New System.Windows.Forms.Label()
        Me.cmbGast1Su = New System.Windows.Forms.ComboBox()
        Me.LabelGastJi = New System.Windows.Forms.Label()
        Me.cmbGast1Ji = New System.Windows.Forms.ComboBox()
        Me.grpColo = New System.Windows.Forms.GroupBox()
        Me.rdbColoGum = New System.Windows.Forms.RadioButton()
        Me.rdbColoNGum = New System.Windows.Forms.RadioButton()
        Me.rdbColoNo = New System.Windows.Forms.RadioButton()
        Me.dtpColo = New System.Windows.Forms.DateTimePicker()
        Me.cmbColo1Time = New System.Windows.Forms.ComboBox()
        Me.LabelColoSu = New System.Windows.Forms.Label()
        Me.cmbColo1Su = New System.Windows.Forms.ComboBox()
        Me.LabelColoJi = New System.Windows.Forms.Label()
        Me.cmbColo1Ji = New System.Windows.Forms.ComboBox()
        Me.grpSono = New System.Windows.Forms.GroupBox()
        Me.chbCarotid = New System.Windows.Forms.CheckBox()
        Me.chbThyroid = New System.Windows.Forms.CheckBox()
        Me.chbEcho = New System.Windows.Forms.CheckBox()
        Me.chbBreast = New System.Windows.Forms.CheckBox()
        Me.chbAbd = New System.Windows.Forms.CheckBox()
        Me.chbPubic = New System.Windows.Forms.CheckBox()
        Me.chbPros = New System.Windows.Forms.CheckBox()
        Me.chbLiver = New System.Windows.Forms.CheckBox()
        Me.chbEtc = New System.Windows.Forms.CheckBox()
        Me.txtEtc = New System.Windows.Forms.TextBox()
        Me.dtpSono = New System.Windows.Forms.DateTimePicker()
        Me.cmbSonoTime = New System.Windows.Forms.ComboBox()
        Me.cmbSonoRoom = New System.Windows.Forms.ComboBox()
        Me.grpFirst = New System.Windows.Forms.GroupBox()
        Me.chbCXR = New System.Windows.Forms.CheckBox()
        Me.chbMAMMO = New System.Windows.Forms.CheckBox()
        Me.chbPAP = New System.Windows.Forms.CheckBox()
        Me.chbSOB = New System.Windows.Forms.CheckBox()
        Me.chbTExam = New System.Windows.Forms.CheckBox()
        Me.chbEpl = New System.Windows.Forms.CheckBox()
        Me.dtpFirst = New System.Windows.Forms.DateTimePicker()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnIns = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnDel = New System.Windows.Forms.Button()
        Me.btnSettings = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dtpView = New System.Windows.Forms.DateTimePicker()
        Me.dgvView = New System.Windows.Forms.DataGridView()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.dgvCurrent = New System.Windows.Forms.DataGridView()
        Me.grpPatient.SuspendLayout()
        Me.grpGast.SuspendLayout()
        Me.grpColo.SuspendLayout()
        Me.grpSono.SuspendLayout()
        Me.grpFirst.SuspendLayout()
        CType(Me.dgvView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvCurrent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpPatient
        '
        Me.grpPatient.Controls.Add(Me.Label1)
        Me.grpPatient.Controls.Add(Me.txtChtNum)
        Me.grpPatient.Controls.Add(Me.Label2)
        Me.grpPatient.Controls.Add(Me.txtName)
        Me.grpPatient.Controls.Add(Me.Label3)
        Me.grpPatient.Controls.Add(Me.txtResNum)
        Me.grpPatient.Controls.Add(Me.Label4)
        Me.grpPatient.Controls.Add(Me.txtGender)
        Me.grpPatient.Controls.Add(Me.Label5)
        Me.grpPatient.Controls.Add(Me.txtAge)
        Me.grpPatient.Controls.Add(Me.Label6)
        Me.grpPatient.Controls.Add(Me.txtHphNum)
        Me.grpPatient.Controls.Add(Me.lblHidden)
        Me.grpPatient.Controls.Add(Me.Label7)
        Me.grpPatient.Controls.Add(Me.txtAddr)
        Me.grpPatient.Location = New System.Drawing.Point(12, 12)
        Me.grpPatient.Name = "grpPatient"
        Me.grpPatient.Size = New System.Drawing.Size(480, 110)
        Me.grpPatient.TabIndex = 0
        Me.grpPatient.TabStop = False
        Me.grpPatient.Text = "환자 정보"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "차트번호"
        '
        'txtChtNum
        '
        Me.txtChtNum.Location = New System.Drawing.Point(68, 20)
        Me.txtChtNum.Name = "txtChtNum"
        Me.txtChtNum.Size = New System.Drawing.Size(96, 21)
        Me.txtChtNum.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(174, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "성명"
        '
        'txtName
        '
        Me.txtName.ImeMode = System.Windows.Forms.ImeMode.HangulFull
        Me.txtName.Location = New System.Drawing.Point(208, 20)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(80, 21)
        Me.txtName.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(298, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "주민번호"
        '
        'txtResNum
        '
        Me.txtResNum.Location = New System.Drawing.Point(356, 20)
        Me.txtResNum.Name = "txtResNum"
        Me.txtResNum.Size = New System.Drawing.Size(112, 21)
        Me.txtResNum.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 12)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "성별"
        '
        'txtGender
        '
        Me.txtGender.Enabled = False
        Me.txtGender.Location = New System.Drawing.Point(68, 48)
        Me.txtGender.Name = "txtGender"
        Me.txtGender.Size = New System.Drawing.Size(40, 21)
        Me.txtGender.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(118, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 12)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "나이"
        '
        'txtAge
        '
        Me.txtAge.Enabled = False
        Me.txtAge.Location = New System.Drawing.Point(152, 48)
        Me.txtAge.Name = "txtAge"
        Me.txtAge.Size = New System.Drawing.Size(40, 21)
        Me.txtAge.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(206, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 12)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "핸드폰"
        '
        'txtHphNum
        '
        Me.txtHphNum.Location = New System.Drawing.Point(252, 48)
        Me.txtHphNum.Name = "txtHphNum"
        Me.txtHphNum.Size = New System.Drawing.Size(110, 21)
        Me.txtHphNum.TabIndex = 11
        '
        'lblHidden
        '
        Me.lblHidden.AutoSize = True
        Me.lblHidden.Location = New System.Drawing.Point(376, 52)
        Me.lblHidden.Name = "lblHidden"
        Me.lblHidden.Size = New System.Drawing.Size(0, 12)
        Me.lblHidden.TabIndex = 12
        Me.lblHidden.Text = ""
        Me.lblHidden.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 80)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(24, 12)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "주소"
        '
        'txtAddr
        '
        Me.txtAddr.Enabled = False
        Me.txtAddr.Location = New System.Drawing.Point(68, 76)
        Me.txtAddr.Name = "txtAddr"
        Me.txtAddr.Size = New System.Drawing.Size(400, 21)
        Me.txtAddr.TabIndex = 14
        '
        'grpGast
        '
        Me.grpGast.Controls.Add(Me.rdbGastGum)
        Me.grpGast.Controls.Add(Me.rdbGastNGum)
        Me.grpGast.Controls.Add(Me.rdbGastNo)
        Me.grpGast.Controls.Add(Me.dtpGast)
        Me.grpGast.Controls.Add(Me.cmbGast1Time)
        Me.grpGast.Controls.Add(Me.LabelGastSu)
        Me.grpGast.Controls.Add(Me.cmbGast1Su)
        Me.grpGast.Controls.Add(Me.LabelGastJi)
        Me.grpGast.Controls.Add(Me.cmbGast1Ji)
        Me.grpGast.Location = New System.Drawing.Point(12, 128)
        Me.grpGast.Name = "grpGast"
        Me.grpGast.Size = New System.Drawing.Size(480, 78)
        Me.grpGast.TabIndex = 1
        Me.grpGast.TabStop = False
        Me.grpGast.Text = "위내시경"
        '
        'rdbGastGum
        '
        Me.rdbGastGum.AutoSize = True
        Me.rdbGastGum.Location = New System.Drawing.Point(12, 22)
        Me.rdbGastGum.Name = "rdbGastGum"
        Me.rdbGastGum.Size = New System.Drawing.Size(42, 16)
        Me.rdbGastGum.TabIndex = 0
        Me.rdbGastGum.Text = "검진"
        Me.rdbGastGum.UseVisualStyleBackColor = True
        '
        'rdbGastNGum
        '
        Me.rdbGastNGum.AutoSize = True
        Me.rdbGastNGum.Location = New System.Drawing.Point(72, 22)
        Me.rdbGastNGum.Name = "rdbGastNGum"
        Me.rdbGastNGum.Size = New System.Drawing.Size(42, 16)
        Me.rdbGastNGum.TabIndex = 1
        Me.rdbGastNGum.Text = "일반"
        Me.rdbGastNGum.UseVisualStyleBackColor = True
        '
        'rdbGastNo
        '
        Me.rdbGastNo.AutoSize = True
        Me.rdbGastNo.Checked = True
        Me.rdbGastNo.Location = New System.Drawing.Point(132, 22)
        Me.rdbGastNo.Name = "rdbGastNo"
        Me.rdbGastNo.Size = New System.Drawing.Size(54, 16)
        Me.rdbGastNo.TabIndex = 2
        Me.rdbGastNo.Text = "미예약"
        Me.rdbGastNo.UseVisualStyleBackColor = True
        '
        'dtpGast
        '
        Me.dtpGast.Enabled = False
        Me.dtpGast.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpGast.Location = New System.Drawing.Point(220, 20)
        Me.dtpGast.Name = "dtpGast"
        Me.dtpGast.Size = New System.Drawing.Size(110, 21)
        Me.dtpGast.TabIndex = 3
        '
        'cmbGast1Time
        '
        Me.cmbGast1Time.Enabled = False
        Me.cmbGast1Time.Location = New System.Drawing.Point(340, 20)
        Me.cmbGast1Time.Name = "cmbGast1Time"
        Me.cmbGast1Time.Size = New System.Drawing.Size(128, 20)
        Me.cmbGast1Time.TabIndex = 4
        '
        'LabelGastSu
        '
        Me.LabelGastSu.AutoSize = True
        Me.LabelGastSu.Location = New System.Drawing.Point(12, 50)
        Me.LabelGastSu.Name = "LabelGastSu"
        Me.LabelGastSu.Size = New System.Drawing.Size(24, 12)
        Me.LabelGastSu.TabIndex = 5
        Me.LabelGastSu.Text = "수면"
        '
        'cmbGast1Su
        '
        Me.cmbGast1Su.Enabled = False
        Me.cmbGast1Su.Items.AddRange(New Object() {"비수면", "수면"})
        Me.cmbGast1Su.Location = New System.Drawing.Point(48, 46)
        Me.cmbGast1Su.Name = "cmbGast1Su"
        Me.cmbGast1Su.Size = New System.Drawing.Size(90, 20)
        Me.cmbGast1Su.TabIndex = 6
        '
        'LabelGastJi
        '
        Me.LabelGastJi.AutoSize = True
        Me.LabelGastJi.Location = New System.Drawing.Point(156, 50)
        Me.LabelGastJi.Name = "LabelGastJi"
        Me.LabelGastJi.Size = New System.Drawing.Size(24, 12)
        Me.LabelGastJi.TabIndex = 7
        Me.LabelGastJi.Text = "지정"
        '
        'cmbGast1Ji
        '
        Me.cmbGast1Ji.Enabled = False
        Me.cmbGast1Ji.Items.AddRange(New Object() {"비지정", "지정"})
        Me.cmbGast1Ji.Location = New System.Drawing.Point(192, 46)
        Me.cmbGast1Ji.Name = "cmbGast1Ji"
        Me.cmbGast1Ji.Size = New System.Drawing.Size(90, 20)
        Me.cmbGast1Ji.TabIndex = 8
        Me.cmbGast1Ji.Text = "비지정"
        '
        'grpColo
        '
        Me.grpColo.Controls.Add(Me.rdbColoGum)
        Me.grpColo.Controls.Add(Me.rdbColoNGum)
        Me.grpColo.Controls.Add(Me.rdbColoNo)
        Me.grpColo.Controls.Add(Me.dtpColo)
        Me.grpColo.Controls.Add(Me.cmbColo1Time)
        Me.grpColo.Controls.Add(Me.LabelColoSu)
        Me.grpColo.Controls.Add(Me.cmbColo1Su)
        Me.grpColo.Controls.Add(Me.LabelColoJi)
        Me.grpColo.Controls.Add(Me.cmbColo1Ji)
        Me.grpColo.Location = New System.Drawing.Point(12, 212)
        Me.grpColo.Name = "grpColo"
        Me.grpColo.Size = New System.Drawing.Size(480, 78)
        Me.grpColo.TabIndex = 2
        Me.grpColo.TabStop = False
        Me.grpColo.Text = "대장내시경"
        '
        'rdbColoGum
        '
        Me.rdbColoGum.AutoSize = True
        Me.rdbColoGum.Location = New System.Drawing.Point(12, 22)
        Me.rdbColoGum.Name = "rdbColoGum"
        Me.rdbColoGum.Size = New System.Drawing.Size(42, 16)
        Me.rdbColoGum.TabIndex = 0
        Me.rdbColoGum.Text = "검진"
        Me.rdbColoGum.UseVisualStyleBackColor = True
        '
        'rdbColoNGum
        '
        Me.rdbColoNGum.AutoSize = True
        Me.rdbColoNGum.Location = New System.Drawing.Point(72, 22)
        Me.rdbColoNGum.Name = "rdbColoNGum"
        Me.rdbColoNGum.Size = New System.Drawing.Size(42, 16)
        Me.rdbColoNGum.TabIndex = 1
        Me.rdbColoNGum.Text = "일반"
        Me.rdbColoNGum.UseVisualStyleBackColor = True
        '
        'rdbColoNo
        '
        Me.rdbColoNo.AutoSize = True
        Me.rdbColoNo.Checked = True
        Me.rdbColoNo.Location = New System.Drawing.Point(132, 22)
        Me.rdbColoNo.Name = "rdbColoNo"
        Me.rdbColoNo.Size = New System.Drawing.Size(54, 16)
        Me.rdbColoNo.TabIndex = 2
        Me.rdbColoNo.Text = "미예약"
        Me.rdbColoNo.UseVisualStyleBackColor = True
        '
        'dtpColo
        '
        Me.dtpColo.Enabled = False
        Me.dtpColo.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpColo.Location = New System.Drawing.Point(220, 20)
        Me.dtpColo.Name = "dtpColo"
        Me.dtpColo.Size = New System.Drawing.Size(110, 21)
        Me.dtpColo.TabIndex = 3
        '
        'cmbColo1Time
        '
        Me.cmbColo1Time.Enabled = False
        Me.cmbColo1Time.Location = New System.Drawing.Point(340, 20)
        Me.cmbColo1Time.Name = "cmbColo1Time"
        Me.cmbColo1Time.Size = New System.Drawing.Size(128, 20)
        Me.cmbColo1Time.TabIndex = 4
        '
        'LabelColoSu
        '
        Me.LabelColoSu.AutoSize = True
        Me.LabelColoSu.Location = New System.Drawing.Point(12, 50)
        Me.LabelColoSu.Name = "LabelColoSu"
        Me.LabelColoSu.Size = New System.Drawing.Size(24, 12)
        Me.LabelColoSu.TabIndex = 5
        Me.LabelColoSu.Text = "수면"
        '
        'cmbColo1Su
        '
        Me.cmbColo1Su.Enabled = False
        Me.cmbColo1Su.Items.AddRange(New Object() {"비수면", "수면"})
        Me.cmbColo1Su.Location = New System.Drawing.Point(48, 46)
        Me.cmbColo1Su.Name = "cmbColo1Su"
        Me.cmbColo1Su.Size = New System.Drawing.Size(90, 20)
        Me.cmbColo1Su.TabIndex = 6
        '
        'LabelColoJi
        '
        Me.LabelColoJi.AutoSize = True
        Me.LabelColoJi.Location = New System.Drawing.Point(156, 50)
        Me.LabelColoJi.Name = "LabelColoJi"
        Me.LabelColoJi.Size = New System.Drawing.Size(24, 12)
        Me.LabelColoJi.TabIndex = 7
        Me.LabelColoJi.Text = "지정"
        '
        'cmbColo1Ji
        '
        Me.cmbColo1Ji.Enabled = False
        Me.cmbColo1Ji.Items.AddRange(New Object() {"비지정", "지정"})
        Me.cmbColo1Ji.Location = New System.Drawing.Point(192, 46)
        Me.cmbColo1Ji.Name = "cmbColo1Ji"
        Me.cmbColo1Ji.Size = New System.Drawing.Size(90, 20)
        Me.cmbColo1Ji.TabIndex = 8
        Me.cmbColo1Ji.Text = "비지정"
        '
        'grpSono
        '
        Me.grpSono.Controls.Add(Me.chbCarotid)
        Me.grpSono.Controls.Add(Me.chbThyroid)
        Me.grpSono.Controls.Add(Me.chbEcho)
        Me.grpSono.Controls.Add(Me.chbBreast)
        Me.grpSono.Controls.Add(Me.chbAbd)
        Me.grpSono.Controls.Add(Me.chbPubic)
        Me.grpSono.Controls.Add(Me.chbPros)
        Me.grpSono.Controls.Add(Me.chbLiver)
        Me.grpSono.Controls.Add(Me.chbEtc)
        Me.grpSono.Controls.Add(Me.txtEtc)
        Me.grpSono.Controls.Add(Me.dtpSono)
        Me.grpSono.Controls.Add(Me.cmbSonoTime)
        Me.grpSono.Controls.Add(Me.cmbSonoRoom)
        Me.grpSono.Location = New System.Drawing.Point(12, 296)
        Me.grpSono.Name = "grpSono"
        Me.grpSono.Size = New System.Drawing.Size(480, 104)
        Me.grpSono.TabIndex = 3
        Me.grpSono.TabStop = False
        Me.grpSono.Text = "초음파"
        '
        'chbCarotid
        '
        Me.chbCarotid.AutoSize = True
        Me.chbCarotid.Location = New System.Drawing.Point(12, 22)
        Me.chbCarotid.Name = "chbCarotid"
        Me.chbCarotid.Size = New System.Drawing.Size(54, 16)
        Me.chbCarotid.TabIndex = 0
        Me.chbCarotid.Text = "경동맥"
        Me.chbCarotid.UseVisualStyleBackColor = True
        '
        'chbThyroid
        '
        Me.chbThyroid.AutoSize = True
        Me.chbThyroid.Location = New System.Drawing.Point(82, 22)
        Me.chbThyroid.Name = "chbThyroid"
        Me.chbThyroid.Size = New System.Drawing.Size(54, 16)
        Me.chbThyroid.TabIndex = 1
        Me.chbThyroid.Text = "갑상선"
        Me.chbThyroid.UseVisualStyleBackColor = True
        '
        'chbEcho
        '
        Me.chbEcho.AutoSize = True
        Me.chbEcho.Location = New System.Drawing.Point(152, 22)
        Me.chbEcho.Name = "chbEcho"
        Me.chbEcho.Size = New System.Drawing.Size(42, 16)
        Me.chbEcho.TabIndex = 2
        Me.chbEcho.Text = "심장"
        Me.chbEcho.UseVisualStyleBackColor = True
        '
        'chbBreast
        '
        Me.chbBreast.AutoSize = True
        Me.chbBreast.Location = New System.Drawing.Point(222, 22)
        Me.chbBreast.Name = "chbBreast"
        Me.chbBreast.Size = New System.Drawing.Size(42, 16)
        Me.chbBreast.TabIndex = 3
        Me.chbBreast.Text = "유방"
        Me.chbBreast.UseVisualStyleBackColor = True
        '
        'chbAbd
        '
        Me.chbAbd.AutoSize = True
        Me.chbAbd.Location = New System.Drawing.Point(292, 22)
        Me.chbAbd.Name = "chbAbd"
        Me.chbAbd.Size = New System.Drawing.Size(42, 16)
        Me.chbAbd.TabIndex = 4
        Me.chbAbd.Text = "복부"
        Me.chbAbd.UseVisualStyleBackColor = True
        '
        'chbPubic
        '
        Me.chbPubic.AutoSize = True
        Me.chbPubic.Location = New System.Drawing.Point(12, 46)
        Me.chbPubic.Name = "chbPubic"
        Me.chbPubic.Size = New System.Drawing.Size(42, 16)
        Me.chbPubic.TabIndex = 5
        Me.chbPubic.Text = "골반"
        Me.chbPubic.UseVisualStyleBackColor = True
        '
        'chbPros
        '
        Me.chbPros.AutoSize = True
        Me.chbPros.Location = New System.Drawing.Point(82, 46)
        Me.chbPros.Name = "chbPros"
        Me.chbPros.Size = New System.Drawing.Size(54, 16)
        Me.chbPros.TabIndex = 6
        Me.chbPros.Text = "전립선"
        Me.chbPros.UseVisualStyleBackColor = True
        '
        'chbLiver
        '
        Me.chbLiver.AutoSize = True
        Me.chbLiver.Location = New System.Drawing.Point(152, 46)
        Me.chbLiver.Name = "chbLiver"
        Me.chbLiver.Size = New System.Drawing.Size(30, 16)
        Me.chbLiver.TabIndex = 7
        Me.chbLiver.Text = "간"
        Me.chbLiver.UseVisualStyleBackColor = True
        '
        'chbEtc
        '
        Me.chbEtc.AutoSize = True
        Me.chbEtc.Location = New System.Drawing.Point(222, 46)
        Me.chbEtc.Name = "chbEtc"
        Me.chbEtc.Size = New System.Drawing.Size(42, 16)
        Me.chbEtc.TabIndex = 8
        Me.chbEtc.Text = "기타"
        Me.chbEtc.UseVisualStyleBackColor = True
        '
        'txtEtc
        '
        Me.txtEtc.Enabled = False
        Me.txtEtc.Location = New System.Drawing.Point(292, 44)
        Me.txtEtc.Name = "txtEtc"
        Me.txtEtc.Size = New System.Drawing.Size(176, 21)
        Me.txtEtc.TabIndex = 9
        '
        'dtpSono
        '
        Me.dtpSono.Enabled = False
        Me.dtpSono.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpSono.Location = New System.Drawing.Point(12, 72)
        Me.dtpSono.Name = "dtpSono"
        Me.dtpSono.Size = New System.Drawing.Size(110, 21)
        Me.dtpSono.TabIndex = 10
        '
        'cmbSonoTime
        '
        Me.cmbSonoTime.Enabled = False
        Me.cmbSonoTime.Location = New System.Drawing.Point(132, 72)
        Me.cmbSonoTime.Name = "cmbSonoTime"
        Me.cmbSonoTime.Size = New System.Drawing.Size(128, 20)
        Me.cmbSonoTime.TabIndex = 11
        '
        'cmbSonoRoom
        '
        Me.cmbSonoRoom.Enabled = False
        Me.cmbSonoRoom.Items.AddRange(New Object() {"1초음파실", "2초음파실"})
        Me.cmbSonoRoom.Location = New System.Drawing.Point(270, 72)
        Me.cmbSonoRoom.Name = "cmbSonoRoom"
        Me.cmbSonoRoom.Size = New System.Drawing.Size(100, 20)
        Me.cmbSonoRoom.TabIndex = 12
        Me.cmbSonoRoom.Text = "1초음파실"
        '
        'grpFirst
        '
        Me.grpFirst.Controls.Add(Me.chbCXR)
        Me.grpFirst.Controls.Add(Me.chbMAMMO)
        Me.grpFirst.Controls.Add(Me.chbPAP)
        Me.grpFirst.Controls.Add(Me.chbSOB)
        Me.grpFirst.Controls.Add(Me.chbTExam)
        Me.grpFirst.Controls.Add(Me.chbEpl)
        Me.grpFirst.Controls.Add(Me.dtpFirst)
        Me.grpFirst.Location = New System.Drawing.Point(12, 406)
        Me.grpFirst.Name = "grpFirst"
        Me.grpFirst.Size = New System.Drawing.Size(480, 78)
        Me.grpFirst.TabIndex = 4
        Me.grpFirst.TabStop = False
        Me.grpFirst.Text = "1차검진"
        '
        'chbCXR
        '
        Me.chbCXR.AutoSize = True
        Me.chbCXR.Location = New System.Drawing.Point(12, 22)
        Me.chbCXR.Name = "chbCXR"
        Me.chbCXR.Size = New System.Drawing.Size(66, 16)
        Me.chbCXR.TabIndex = 0
        Me.chbCXR.Text = "흉부촬영"
        Me.chbCXR.UseVisualStyleBackColor = True
        '
        'chbMAMMO
        '
        Me.chbMAMMO.AutoSize = True
        Me.chbMAMMO.Location = New System.Drawing.Point(89, 22)
        Me.chbMAMMO.Name = "chbMAMMO"
        Me.chbMAMMO.Size = New System.Drawing.Size(66, 16)
        Me.chbMAMMO.TabIndex = 1
        Me.chbMAMMO.Text = "유방촬영"
        Me.chbMAMMO.UseVisualStyleBackColor = True
        '
        'chbPAP
        '
        Me.chbPAP.AutoSize = True
        Me.chbPAP.Location = New System.Drawing.Point(166, 22)
        Me.chbPAP.Name = "chbPAP"
        Me.chbPAP.Size = New System.Drawing.Size(66, 16)
        Me.chbPAP.TabIndex = 2
        Me.chbPAP.Text = "자궁경부"
        Me.chbPAP.UseVisualStyleBackColor = True
        '
        'chbSOB
        '
        Me.chbSOB.AutoSize = True
        Me.chbSOB.Location = New System.Drawing.Point(243, 22)
        Me.chbSOB.Name = "chbSOB"
        Me.chbSOB.Size = New System.Drawing.Size(66, 16)
        Me.chbSOB.TabIndex = 3
        Me.chbSOB.Text = "분변잠혈"
        Me.chbSOB.UseVisualStyleBackColor = True
        '
        'chbTExam
        '
        Me.chbTExam.AutoSize = True
        Me.chbTExam.Location = New System.Drawing.Point(320, 22)
        Me.chbTExam.Name = "chbTExam"
        Me.chbTExam.Size = New System.Drawing.Size(66, 16)
        Me.chbTExam.TabIndex = 4
        Me.chbTExam.Text = "구강검진"
        Me.chbTExam.UseVisualStyleBackColor = True
        '
        'chbEpl
        '
        Me.chbEpl.AutoSize = True
        Me.chbEpl.Location = New System.Drawing.Point(397, 22)
        Me.chbEpl.Name = "chbEpl"
        Me.chbEpl.Size = New System.Drawing.Size(39, 16)
        Me.chbEpl.TabIndex = 5
        Me.chbEpl.Text = "EPL"
        Me.chbEpl.UseVisualStyleBackColor = True
        '
        'dtpFirst
        '
        Me.dtpFirst.Enabled = False
        Me.dtpFirst.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFirst.Location = New System.Drawing.Point(12, 48)
        Me.dtpFirst.Name = "dtpFirst"
        Me.dtpFirst.Size = New System.Drawing.Size(110, 21)
        Me.dtpFirst.TabIndex = 6
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(12, 496)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(80, 28)
        Me.btnClear.TabIndex = 5
        Me.btnClear.Text = "초기화"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnIns
        '
        Me.btnIns.Location = New System.Drawing.Point(102, 496)
        Me.btnIns.Name = "btnIns"
        Me.btnIns.Size = New System.Drawing.Size(80, 28)
        Me.btnIns.TabIndex = 6
        Me.btnIns.Text = "예약"
        Me.btnIns.UseVisualStyleBackColor = True
        '
        'btnUpdate
        '
        Me.btnUpdate.Enabled = False
        Me.btnUpdate.Location = New System.Drawing.Point(192, 496)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(80, 28)
        Me.btnUpdate.TabIndex = 7
        Me.btnUpdate.Text = "수정"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'btnDel
        '
        Me.btnDel.Enabled = False
        Me.btnDel.Location = New System.Drawing.Point(282, 496)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(80, 28)
        Me.btnDel.TabIndex = 8
        Me.btnDel.Text = "삭제"
        Me.btnDel.UseVisualStyleBackColor = True
        '
        'btnSettings
        '
        Me.btnSettings.Location = New System.Drawing.Point(382, 496)
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(110, 28)
        Me.btnSettings.TabIndex = 9
        Me.btnSettings.Text = "내시경 설정"
        Me.btnSettings.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(510, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 12)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "조회일자"
        '
        'dtpView
        '
        Me.dtpView.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpView.Location = New System.Drawing.Point(570, 12)
        Me.dtpView.Name = "dtpView"
        Me.dtpView.Size = New System.Drawing.Size(110, 21)
        Me.dtpView.TabIndex = 11
        '
        'dgvView
        '
        Me.dgvView.AllowUserToAddRows = False
        Me.dgvView.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvView.Location = New System.Drawing.Point(510, 40)
        Me.dgvView.MultiSelect = False
        Me.dgvView.Name = "dgvView"
        Me.dgvView.ReadOnly = True
        Me.dgvView.RowHeadersVisible = False
        Me.dgvView.RowTemplate.Height = 23
        Me.dgvView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvView.Size = New System.Drawing.Size(478, 300)
        Me.dgvView.TabIndex = 12
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(510, 350)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 12)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "예약 현황"
        '
        'dgvCurrent
        '
        Me.dgvCurrent.AllowUserToAddRows = False
        Me.dgvCurrent.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvCurrent.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvCurrent.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCurrent.Location = New System.Drawing.Point(510, 368)
        Me.dgvCurrent.MultiSelect = False
        Me.dgvCurrent.Name = "dgvCurrent"
        Me.dgvCurrent.ReadOnly = True
        Me.dgvCurrent.RowHeadersVisible = False
        Me.dgvCurrent.RowTemplate.Height = 23
        Me.dgvCurrent.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCurrent.Size = New System.Drawing.Size(478, 260)
        Me.dgvCurrent.TabIndex = 14
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 640)
        Me.Controls.Add(Me.dgvCurrent)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.dgvView)
        Me.Controls.Add(Me.dtpView)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.btnSettings)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.btnIns)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.grpFirst)
        Me.Controls.Add(Me.grpSono)
        Me.Controls.Add(Me.grpColo)
        Me.Controls.Add(Me.grpGast)
        Me.Controls.Add(Me.grpPatient)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "검진 예약"
        Me.grpPatient.ResumeLayout(False)
        Me.grpPatient.PerformLayout()
        Me.grpGast.ResumeLayout(False)
        Me.grpGast.PerformLayout()
        Me.grpColo.ResumeLayout(False)
        Me.grpColo.PerformLayout()
        Me.grpSono.ResumeLayout(False)
        Me.grpSono.PerformLayout()
        Me.grpFirst.ResumeLayout(False)
        Me.grpFirst.PerformLayout()
        CType(Me.dgvView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvCurrent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grpPatient As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtChtNum As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtName As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtResNum As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtGender As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtAge As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtHphNum As TextBox
    Friend WithEvents lblHidden As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtAddr As TextBox
    Friend WithEvents grpGast As GroupBox
    Friend WithEvents rdbGastGum As RadioButton
    Friend WithEvents rdbGastNGum As RadioButton
    Friend WithEvents rdbGastNo As RadioButton
    Friend WithEvents dtpGast As DateTimePicker
    Friend WithEvents cmbGast1Time As ComboBox
    Friend WithEvents LabelGastSu As Label
    Friend WithEvents cmbGast1Su As ComboBox
    Friend WithEvents LabelGastJi As Label
    Friend WithEvents cmbGast1Ji As ComboBox
    Friend WithEvents grpColo As GroupBox
    Friend WithEvents rdbColoGum As RadioButton
    Friend WithEvents rdbColoNGum As RadioButton
    Friend WithEvents rdbColoNo As RadioButton
    Friend WithEvents dtpColo As DateTimePicker
    Friend WithEvents cmbColo1Time As ComboBox
    Friend WithEvents LabelColoSu As Label
    Friend WithEvents cmbColo1Su As ComboBox
    Friend WithEvents LabelColoJi As Label
    Friend WithEvents cmbColo1Ji As ComboBox
    Friend WithEvents grpSono As GroupBox
    Friend WithEvents chbCarotid As CheckBox
    Friend WithEvents chbThyroid As CheckBox
    Friend WithEvents chbEcho As CheckBox
    Friend WithEvents chbBreast As CheckBox
    Friend WithEvents chbAbd As CheckBox
    Friend WithEvents chbPubic As CheckBox
    Friend WithEvents chbPros As CheckBox
    Friend WithEvents chbLiver As CheckBox
    Friend WithEvents chbEtc As CheckBox
    Friend WithEvents txtEtc As TextBox
    Friend WithEvents dtpSono As DateTimePicker
    Friend WithEvents cmbSonoTime As ComboBox
    Friend WithEvents cmbSonoRoom As ComboBox
    Friend WithEvents grpFirst As GroupBox
    Friend WithEvents chbCXR As CheckBox
    Friend WithEvents chbMAMMO As CheckBox
    Friend WithEvents chbPAP As CheckBox
    Friend WithEvents chbSOB As CheckBox
    Friend WithEvents chbTExam As CheckBox
    Friend WithEvents chbEpl As CheckBox
    Friend WithEvents dtpFirst As DateTimePicker
    Friend WithEvents btnClear As Button
    Friend WithEvents btnIns As Button
    Friend WithEvents btnUpdate As Button
    Friend WithEvents btnDel As Button
    Friend WithEvents btnSettings As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents dtpView As DateTimePicker
    Friend WithEvents dgvView As DataGridView
    Friend WithEvents Label9 As Label
    Friend WithEvents dgvCurrent As DataGridView
End Class
End Namespace
